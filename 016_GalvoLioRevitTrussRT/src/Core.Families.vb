Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Partial Friend Class Core

    ''' <summary>
    ''' Loads the truss families that ship with the add-in ("Families\Roof": the roof truss
    ''' families and the 3D truss system grid; "Families\Floor": the floor truss families) after
    ''' the dialog's note: those its params hold as True, each family of the folder by its name.
    ''' Families the model already has stay as they are.
    ''' </summary>
    Private Function LoadFamilies(ByVal floor As Boolean) As Result
        Dim sKind As String = "Roof"
        If floor Then sKind = "Floor"
        Dim libraryPath As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Core).Assembly.Location), "Families", sKind)
        Dim dicFamilies As New Dictionary(Of String, Object)
        Dim sFiles As String() = IO.Directory.GetFiles(libraryPath, "*.rfa")
        Array.Sort(sFiles)
        For Each sFile As String In sFiles
            dicFamilies(IO.Path.GetFileNameWithoutExtension(sFile)) = True
        Next
        Dim dlg As Form
        If floor Then
            dlg = New DialogLoadFloorFamilies(libraryPath, False, False, dicFamilies)
        Else
            dlg = New DialogLoadFamilies(libraryPath, False, False, dicFamilies)
        End If
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled

        Dim iLoaded As Integer = 0
        For Each kvp As KeyValuePair(Of String, Object) In dicFamilies
            Dim oFamily As Family = Nothing
            If CBool(kvp.Value) AndAlso m_doc.LoadFamily(IO.Path.Combine(libraryPath, kvp.Key & ".rfa"), oFamily) Then iLoaded += 1
        Next
        If iLoaded = 0 Then
            message = "The truss families of " & libraryPath & " are already loaded."
            Return Result.Cancelled
        End If
        Return Result.Succeeded
    End Function

End Class
