Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Partial Friend Class Core

    ''' <summary>
    ''' Loads the truss families that ship with the add-in ("Families\Roof": the roof truss
    ''' families and the 3D truss system grid; "Families\Floor": the floor truss families) after
    ''' the dialog's note. Families the model already has stay as they are.
    ''' </summary>
    Private Function LoadFamilies(floor As Boolean) As Result
        Dim libraryPath = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Core).Assembly.Location), "Families", If(floor, "Floor", "Roof"))
        Dim dlg As Form
        If floor Then
            dlg = New DialogLoadFloorFamilies(libraryPath, False, False, New Dictionary(Of String, Object))
        Else
            dlg = New DialogLoadFamilies(libraryPath, False, False, New Dictionary(Of String, Object))
        End If
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled

        Dim loaded = 0
        For Each file In IO.Directory.GetFiles(libraryPath, "*.rfa").OrderBy(Function(f) f)
            Dim family As Family = Nothing
            If m_doc.LoadFamily(file, family) Then loaded += 1
        Next
        If loaded = 0 Then
            message = "The truss families of " & libraryPath & " are already loaded."
            Return Result.Cancelled
        End If
        Return Result.Succeeded
    End Function

End Class
