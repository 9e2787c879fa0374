Imports Autodesk.Revit.DB

Namespace Tallenex.Revit.Libs
    Friend Class MyParameter

        ''' <summary>
        ''' The value of the element's parameter in Revit's internal units, read from altName when
        ''' the element has no parameter called name; Nothing when it has neither.
        ''' </summary>
        Public Shared Function GetValue(ByVal elem As Element, ByVal name As String, Optional ByVal altName As String = Nothing) As Object
            Dim param As Parameter = elem.LookupParameter(name)
            If param Is Nothing AndAlso altName IsNot Nothing Then param = elem.LookupParameter(altName)
            If param Is Nothing Then Return Nothing
            Select Case param.StorageType
                Case StorageType.Double
                    Return param.AsDouble()
                Case StorageType.Integer
                    Return param.AsInteger()
                Case StorageType.ElementId
                    Return param.AsElementId()
                Case Else
                    Return param.AsString()
            End Select
        End Function

    End Class
End Namespace
