Imports System.Globalization
Imports System.IO
Imports System.Xml.Linq
Imports GalvoLio.Utilities.AppDomainUtils

Namespace Tallenex.Revit.Libs
    ''' <summary>
    ''' The values last used in the dialogs, kept between sessions in a settings file of the user's
    ''' application data. A value is found by its key ("package id\component id") and name, and is
    ''' read back with the type it was saved with.
    ''' </summary>
    Friend Class MyConfigReg

        Private Const FILE_NAME As String = "LastValues.xml"

        Public Shared Function LoadLastValue(ByVal key As String, ByVal name As String, ByVal defaultValue As Object) As Object
            Dim entry = Find(Load(), key, name)
            If entry Is Nothing Then Return defaultValue
            Return Convert.ChangeType(entry.Value, Type.GetType(entry.Attribute("type").Value), CultureInfo.InvariantCulture)
        End Function

        Public Shared Sub SaveLastValue(ByVal key As String, ByVal name As String, ByVal value As Object)
            Dim values = Load()
            Dim entry = Find(values, key, name)
            If entry Is Nothing Then
                entry = New XElement("value", New XAttribute("key", key), New XAttribute("name", name))
                values.Add(entry)
            End If
            entry.SetAttributeValue("type", value.GetType().FullName)
            entry.Value = Convert.ToString(value, CultureInfo.InvariantCulture)
            values.Save(ApplicationData.GetFileName(FILE_NAME, False))
        End Sub

        Private Shared Function Load() As XElement
            Dim path = ApplicationData.GetFileName(FILE_NAME, False)
            If File.Exists(path) Then Return XElement.Load(path)
            Return New XElement("lastValues")
        End Function

        Private Shared Function Find(ByVal values As XElement, ByVal key As String, ByVal name As String) As XElement
            Return values.Elements("value").FirstOrDefault(Function(v) v.Attribute("key").Value = key AndAlso v.Attribute("name").Value = name)
        End Function

    End Class
End Namespace
