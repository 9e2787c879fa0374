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
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        ' Elements that are not BeamSystem instances are dropped; if none remain, the command
        ' fails.
        Dim systems As New List(Of BeamSystem)
        For Each oElem As Element In GetSelectedOrPickedElements({BuiltInCategory.OST_StructuralFramingSystem}, Mui.GetMuiText("Prompt_PickBeamSystems"))
            If TypeOf oElem Is BeamSystem Then systems.Add(CType(oElem, BeamSystem))
        Next
        If systems.Count = 0 Then
            Fail("Error_PickBeamSystems")
            Return
        End If
        Dim beamTypes As List(Of FamilySymbolExt) = GetBeamTypes(doc)

        ' Both persist across loop turns, so once "apply to all" is chosen, later systems reuse
        ' the last answer without showing the form.
        Dim data As Dictionary(Of String, Object) = Nothing
        Dim beamType As FamilySymbolExt = Nothing
        Using t As New Transaction(doc, action)
            t.Start()
            For i As Integer = 0 To systems.Count - 1
                Dim system As BeamSystem = systems(i)
                ' A direction with a Z part means the beams run up the slope; a level system
                ' counts as horizontal beams only when its profile plane is tilted, with normal Z
                ' below 0.999999.
                Dim isRafter As Boolean = Math.Abs(system.Direction.Z) > 0.000001
                Dim isHorizontal As Boolean = Not isRafter AndAlso Math.Abs(ProfileNormal(ProfileCurves(system)).Z) < 0.999999
                ' The form shows for the first system and again for each one after it until the
                ' data it returns has ApplyToAll set.
                If data Is Nothing OrElse Not CBool(data("ApplyToAll")) Then
                    ' The system's first beam gives the values it has now.
                    Dim beam As Element = Nothing
                    ' Only the first id is read; a system without beams leaves beam as Nothing and
                    ' all values at 0 or False.
                    For Each id As ElementId In system.GetBeamIds()
                        beam = doc.GetElement(id)
                        Exit For
                    Next
                    Dim dCut As Double = 0.0
                    Dim iEndType As Integer = 0
                    Dim iCutBeamEnds As Integer = 0
                    If beam IsNot Nothing Then
                        If beam.LookupParameter("h1") IsNot Nothing Then dCut = beam.LookupParameter("h1").AsDouble()
                        If beam.LookupParameter("End Type") IsNot Nothing Then iEndType = beam.LookupParameter("End Type").AsInteger()
                        If beam.LookupParameter("Cut Beam Ends") IsNot Nothing Then iCutBeamEnds = beam.LookupParameter("Cut Beam Ends").AsInteger()
                    End If
                    ' MultipleUpdate is True for every system but the last; for example, with
                    ' three systems it is True for i = 0 and 1.
                    data = New Dictionary(Of String, Object) From {
                        {"Cut", dCut},
                        {"MultipleUpdate", i < systems.Count - 1},
                        {"IsHorizontalBeams", isHorizontal},
                        {"IsRafterBeam", isRafter},
                        {"EndType", iEndType},
                        {"CutBeamEnds", iCutBeamEnds = 1},
                        {"JustificationBottom", beam IsNot Nothing AndAlso beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger() = ZJustification.Bottom}}
                    Using form As New FormRafterUpdate With {.data = data, .beamTypes = beamTypes, .CurrentBeamType = FindBeamType(beamTypes, system.BeamType)}
                        ' A cancel returns without Commit, so disposing the transaction undoes the
                        ' changes already made to earlier systems.
                        If form.ShowDialog() <> DialogResult.OK Then
                            Result = Result.Cancelled
                            Return
                        End If
                        beamType = CType(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt)
                    End Using
                End If
                ' Set again on every turn, because under "apply to all" the dictionary still holds
                ' the flags of the system that was last shown.
                data("IsRafterBeam") = isRafter
                data("IsHorizontalBeams") = isHorizontal
                ' The sized type comes from the chosen family type and the b and h in data, so
                ' every system updated under "apply to all" gets the same size.
                system.BeamType = GetBeamType(beamType.Symbol, data("b"), data("h"))
                SetBeamSystemBeams(system, data)
            Next
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

End Class
End Namespace
