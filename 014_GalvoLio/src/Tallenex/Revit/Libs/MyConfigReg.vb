Imports System.Globalization
Imports System.IO
Imports System.Xml.Linq
Imports GalvoLio.Utilities.AppDomainUtils

Namespace Tallenex.Revit.Libs
    ''' <summary>
    ''' The values last used in the dialogs, kept between sessions in the user's application data,
    ''' one settings file per key ("package id\component id"). A value is read back with the type
    ''' it was saved with.
    ''' </summary>
    Friend Class MyConfigReg

        ''' <summary>
        ''' This returns defaultValue when the file or the entry is missing. Otherwise the stored
        ''' text is converted back to the type named by its type attribute in the invariant culture:
        ''' "1.5" saved as System.Double loads as Double 1.5 whatever the thread's number format.
        ''' </summary>
        Public Shared Function LoadLastValue(ByVal key As String, ByVal name As String, ByVal defaultValue As Object) As Object
            Dim entry As XElement = Find(Load(key), name)
            If entry Is Nothing Then Return defaultValue
            Return Convert.ChangeType(entry.Value, Type.GetType(entry.Attribute("type").Value), CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Every call reads the whole file, updates or adds the named entry and writes the whole
        ''' file back. The value must not be Nothing, since its type is recorded.
        ''' </summary>
        Public Shared Sub SaveLastValue(ByVal key As String, ByVal name As String, ByVal value As Object)
            Dim values As XElement = Load(key)
            Dim entry As XElement = Find(values, name)
            If entry Is Nothing Then
                entry = New XElement("value", New XAttribute("name", name))
                values.Add(entry)
            End If
            entry.SetAttributeValue("type", value.GetType().FullName)
            entry.Value = Convert.ToString(value, CultureInfo.InvariantCulture)
            values.Save(FileName(key))
        End Sub

        Private Shared Function FileName(ByVal key As String) As String
            ' Backslashes in the key become underscores so the key fits in one file name. Example:
            ' "Pkg\Comp" gives "LastValues_Pkg_Comp.xml".
            Return ApplicationData.GetFileName("LastValues_" & key.Replace("\"c, "_"c) & ".xml", False)
        End Function

        Private Shared Function Load(ByVal key As String) As XElement
            Dim path As String = FileName(key)
            If File.Exists(path) Then Return XElement.Load(path)
            ' A missing file acts as an empty list, so the first SaveLastValue for a key creates
            ' the file.
            Return New XElement("lastValues")
        End Function

        Private Shared Function Find(ByVal values As XElement, ByVal name As String) As XElement
            ' This returns the first entry with that name. SaveLastValue adds an entry only when
            ' none is found, so the names it writes stay unique.
            For Each entry As XElement In values.Elements("value")
                If entry.Attribute("name").Value = name Then Return entry
            Next
            Return Nothing
        End Function

    End Class
End Namespace
