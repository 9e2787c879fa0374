Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Mui

Namespace GalvoLio.Revit.Rafter
Partial Friend Class Core

    ''' <summary>
    ''' Gives the selected or picked rafter systems the beam type and size, end type and cut, cut ends and z
    ''' justification of FormRafterUpdate. The form shows each system's own values in turn; "apply to all" gives
    ''' the systems left the same without asking again.
    ''' </summary>
    Private Sub UpdateRoofRafterSystems()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim systems = GetSelectedOrPickedElements({BuiltInCategory.OST_StructuralFramingSystem}, Mui.GetMuiText("Prompt_PickBeamSystems")).OfType(Of BeamSystem)().ToList()
        If systems.Count = 0 Then
            Fail("Error_PickBeamSystems")
            Return
        End If
        Dim beamTypes = GetBeamTypes(doc)

        Dim data As Dictionary(Of String, Object) = Nothing
        Dim beamType As FamilySymbolExt = Nothing
        Using t As New Transaction(doc, action)
            t.Start()
            For i = 0 To systems.Count - 1
                Dim system = systems(i)
                Dim isRafter = Math.Abs(system.Direction.Z) > 0.000001
                Dim isHorizontal = Not isRafter AndAlso Math.Abs(ProfileNormal(system.Profile.Cast(Of Curve)().ToList()).Z) < 0.999999
                If data Is Nothing OrElse Not CBool(data("ApplyToAll")) Then
                    Dim beam = system.GetBeamIds().Select(Function(id) doc.GetElement(id)).FirstOrDefault()
                    data = New Dictionary(Of String, Object) From {
                        {"Cut", If(beam?.LookupParameter("h1")?.AsDouble(), 0.0)},
                        {"MultipleUpdate", i < systems.Count - 1},
                        {"IsHorizontalBeams", isHorizontal},
                        {"IsRafterBeam", isRafter},
                        {"EndType", If(beam?.LookupParameter("End Type")?.AsInteger(), 0)},
                        {"CutBeamEnds", If(beam?.LookupParameter("Cut Beam Ends")?.AsInteger(), 0) = 1},
                        {"JustificationBottom", beam IsNot Nothing AndAlso beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger() = ZJustification.Bottom}}
                    Using form As New FormRafterUpdate With {.data = data, .beamTypes = beamTypes, .CurrentBeamType = FindBeamType(beamTypes, system.BeamType)}
                        If form.ShowDialog() <> DialogResult.OK Then
                            Result = Result.Cancelled
                            Return
                        End If
                        beamType = CType(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt)
                    End Using
                End If
                data("IsRafterBeam") = isRafter
                data("IsHorizontalBeams") = isHorizontal
                system.BeamType = GetBeamType(beamType.Symbol, data("b"), data("h"))
                SetBeamSystemBeams(system, data)
            Next
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

End Class
End Namespace
