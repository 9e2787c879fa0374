Imports Autodesk.Revit.DB

Namespace GalvoLio.Revit.Rafter
Partial Friend Class Core

    ''' <summary>
    ''' The types of the three dormer frame families: family name, then type name.
    ''' </summary>
    Public Shared Function DormerFrameLoadTypes(ByVal familyFrontDouble As Family, ByVal familySideMono As Family, ByVal familySideDouble As Family,
                                                ByVal insertMode As Boolean) As Dictionary(Of String, Dictionary(Of String, FamilySymbol))
        Dim types As New Dictionary(Of String, Dictionary(Of String, FamilySymbol))
        For Each family As Family In {familyFrontDouble, familySideMono, familySideDouble}
            types(family.Name) = New Dictionary(Of String, FamilySymbol)
            For Each id As ElementId In family.GetFamilySymbolIds()
                Dim symbol = CType(family.Document.GetElement(id), FamilySymbol)
                types(family.Name)(symbol.Name) = symbol
            Next
        Next
        Return types
    End Function

    ''' <summary>
    ''' Copies the type's parameters into the config values of the same name.
    ''' </summary>
    Public Shared Sub DormerFrameLoadConfigFromType(ByVal frameType As FamilySymbol, ByVal config As Dictionary(Of String, Object))
        For Each key As String In config.Keys.ToList()
            Dim value As Object = Tallenex.Revit.Libs.MyParameter.GetValue(frameType, key)
            If value Is Nothing Then Continue For
            If TypeOf config(key) Is Boolean Then value = CInt(value) <> 0
            config(key) = value
        Next
    End Sub

    Public Shared Function DormerFrameCreateOrUpdateType(ByVal frameType As FamilySymbol, ByVal config As Dictionary(Of String, Object)) As FamilySymbol
        Throw New NotImplementedException("Saving dormer frame types comes with the dormer frame action.")
    End Function

    Public Shared Sub DormerFramePurgeTypes(ByVal familyFrontDouble As Family, ByVal familySideMono As Family, ByVal familySideDouble As Family)
        Throw New NotImplementedException("Purging dormer frame types comes with the dormer frame action.")
    End Sub

End Class
End Namespace
