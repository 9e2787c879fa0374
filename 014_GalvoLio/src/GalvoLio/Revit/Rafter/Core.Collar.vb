Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Gui
Imports Tallenex.Mui
Imports Tallenex.Revit.Libs

Namespace GalvoLio.Revit.Rafter
Partial Friend Class Core

    ''' <summary>
    ''' Collar beams between the picked pairs of opposite rafters, or from each picked rafter to the picked
    ''' girder when no rafter has an opposite one (collar to beam); with collar beams picked instead of
    ''' rafters, those are updated. FormCollar sets type, size, connection, height and end cuts; its pick
    ''' buttons close it with Retry, the pick is made here and the form shown again.
    ''' </summary>
    Private Sub InsertUpdateCollarBeams()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim beamTypes = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If

        Dim beams = GetSelectedOrPickedElements({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickCollarBeams")) _
            .OfType(Of FamilyInstance)().Where(Function(e) TypeOf TryCast(e.Location, LocationCurve)?.Curve Is Line).ToList()
        Dim collars = beams.Where(Function(e) IsHorizontal(e)).ToList()
        Dim rafters = beams.Except(collars).ToList()
        Dim updateMode = collars.Count > 0
        If beams.Count = 0 OrElse (updateMode AndAlso rafters.Count > 0) Then
            Fail("Error_CollarPickBeams")
            Return
        End If
        Dim pairs = RafterPairs(rafters)
        Dim collarToBeam = Not updateMode AndAlso pairs.Count = 0

        Dim last As New Dictionary(Of String, Object) From {
            {"BeamType", ""}, {"CollarType", 0}, {"CollarLevel", ""}, {"CollarDistance", GuiUnits.ValueByUnitSystem(1000, 40)},
            {"VerticalCut", False}, {"VerticalCutDistance", GuiUnits.ValueByUnitSystem(100, 4)}}
        LoadLastValues(action, last)
        Dim currentBeamType = If(updateMode, FindBeamType(beamTypes, collars(0).Symbol), beamTypes.Find(Function(t) t.ToString() = last("BeamType")))
        Dim sizeOf = If(currentBeamType, beamTypes(0)).Symbol
        Dim collarH = Math.Round(GuiUnits.FeetToUserUnits(MyParameter.GetValue(sizeOf, "h", "d")), GuiUnits.RoundLength)

        ' Lengths in user units, as FormCollar takes them; level elevations stay in feet.
        Dim data As New Dictionary(Of String, Object) From {
            {"UpdateMode", updateMode}, {"IsCollarToBeamMode", collarToBeam}, {"LevelList", MyLevel.LevelList(doc)},
            {"CollarB", Math.Round(GuiUnits.FeetToUserUnits(MyParameter.GetValue(sizeOf, "b")), GuiUnits.RoundLength)}, {"CollarH", collarH},
            {"CollarType", last("CollarType")}, {"VerticalCut", last("VerticalCut")}, {"VerticalCutDistance", last("VerticalCutDistance")},
            {"PickedSourceBeamDefined", False}, {"PickedSourceBeamB", 0.0}, {"PickedSourceBeamH", 0.0},
            {"PickedGirderDefined", False}, {"PickedGirderPreDefined", False}, {"PickedGirderZ", 0.0}, {"PickedGirderB", 0.0},
            {"PickedGirderH", 0.0}, {"PickedGirderTop", True},
            {"PickedBeamZPicked", False}, {"PickedBeamZPickedNow", False}, {"PickedBeamZLevelProjectElevation", 0.0}, {"PickedBeamZOffset", 0.0}}
        If updateMode Then
            ' No limits until the source rafter is picked.
            Dim collarZ = GuiUnits.FeetToUserUnits(TopLine(collars(0)).Evaluate(0.5, True).Z)
            data("CollarHLevel") = TryCast(doc.GetElement(collars(0).LevelId), Level)
            data("CollarZ") = collarZ
            data("TopZ") = collarZ
            data("LimitMinZ") = 0.0
            data("LimitMaxZ") = 0.0
        Else
            SetCollarLimits(data, rafters)
            Dim level = TryCast(doc.GetElement(CStr(last("CollarLevel"))), Level)
            data("CollarHLevel") = level
            data("CollarZ") = If(level Is Nothing, data("TopZ") - last("CollarDistance"), GuiUnits.FeetToUserUnits(level.ProjectElevation) + last("CollarDistance") + collarH)
        End If

        Dim source As FamilyInstance = Nothing
        Dim girder As FamilyInstance = Nothing
        Dim controlData As Dictionary(Of String, Object) = Nothing
        Dim form As FormCollar
        Do
            form = New FormCollar(data, controlData) With {.beamTypes = beamTypes, .beamTypesDouble = beamTypes, .CurrentBeamType = currentBeamType}
            Dim answer = form.ShowDialog()
            data("PickedBeamZPickedNow") = False
            If answer = DialogResult.OK Then Exit Do
            If answer <> DialogResult.Retry Then
                Result = Result.Cancelled
                Return
            End If

            controlData = form.control_data
            Try
                Dim picked = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickBeam")), FamilyInstance)
                Select Case form.Pick
                    Case "source beam"
                        If IsHorizontal(picked) Then
                            MuiMessageBox.ShowError("Error_CollarPickSourceBeam")
                            Continue Do
                        End If
                        source = picked
                        data("PickedSourceBeamDefined") = True
                        data("PickedSourceBeamB") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(picked.Symbol, "b"))
                        data("PickedSourceBeamH") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(picked.Symbol, "h", "d"))
                        SetCollarLimits(data, {picked})
                    Case "girder"
                        If Not IsHorizontal(picked) OrElse (collarToBeam AndAlso rafters.Any(Function(r) Math.Abs(Uphill(r).CrossProduct(Axis(picked).Direction).Z) < 0.01)) Then
                            MuiMessageBox.ShowError("Error_CollarPickGirder")
                            Continue Do
                        End If
                        girder = picked
                        data("PickedGirderDefined") = True
                        data("PickedGirderZ") = GuiUnits.FeetToUserUnits(TopLine(picked).Evaluate(0.5, True).Z)
                        data("PickedGirderB") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(picked.Symbol, "b"))
                        data("PickedGirderH") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(picked.Symbol, "h", "d"))
                    Case "beam z"
                        ' The picked beam's top, from its own level.
                        Dim level = If(TryCast(doc.GetElement(picked.LevelId), Level), MyLevel.LevelList(doc).Values.First())
                        data("PickedBeamZPicked") = True
                        data("PickedBeamZPickedNow") = True
                        data("PickedBeamZLevelProjectElevation") = GuiUnits.FeetToUserUnits(level.ProjectElevation)
                        data("PickedBeamZOffset") = GuiUnits.FeetToUserUnits(TopLine(picked).Evaluate(0.5, True).Z - level.ProjectElevation)
                End Select
            Catch ex As Autodesk.Revit.Exceptions.OperationCanceledException
                ' Esc during the pick returns to the form.
            End Try
        Loop

        Dim chosen = CType(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt)
        Dim z = GuiUnits.UserUnitsToFeet(form.m_CollarZ)
        Dim b = GuiUnits.UserUnitsToFeet(form.m_CollarB)
        Dim cut = If(form.m_VerticalCut, GuiUnits.UserUnitsToFeet(form.m_VerticalCutDistance), 0.0)
        If Not updateMode Then
            SaveLastValues(action, New Dictionary(Of String, Object) From {
                {"BeamType", chosen.ToString()}, {"CollarType", form.m_CollarType},
                {"CollarLevel", If(form.m_CollarHLevel Is Nothing, "", form.m_CollarHLevel.UniqueId)},
                {"CollarDistance", If(form.m_CollarHLevel Is Nothing, data("TopZ") - form.m_CollarZ,
                                      form.m_CollarZ - form.m_CollarH - GuiUnits.FeetToUserUnits(form.m_CollarHLevel.ProjectElevation))},
                {"VerticalCut", form.m_VerticalCut}, {"VerticalCutDistance", form.m_VerticalCutDistance}})
        End If

        Using t As New Transaction(doc, action)
            t.Start()
            Dim collarType = GetBeamType(chosen.Symbol, b, GuiUnits.UserUnitsToFeet(form.m_CollarH))
            If updateMode Then
                For Each collar In collars
                    collar.Symbol = collarType
                    ' Raised or lowered to the new height; with the source rafterBeam picked, each end follows its slope.
                    Dim axisLine = Axis(collar)
                    Dim dz = z - TopLine(collar).Evaluate(0.5, True).Z
                    Dim longer = If(source Is Nothing, 0.0, -dz / Slope(source))
                    CType(collar.Location, LocationCurve).Curve = Line.CreateBound(axisLine.GetEndPoint(0) - axisLine.Direction * longer + XYZ.BasisZ * dz,
                                                                                   axisLine.GetEndPoint(1) + axisLine.Direction * longer + XYZ.BasisZ * dz)
                Next
            Else
                ' Connection types: single in the rafters' plane, left, right, or one on each side.
                Dim sides()() As Double = {New Double() {0}, New Double() {1}, New Double() {-1}, New Double() {1, -1}}
                For Each rafterBeam In If(collarToBeam, rafters, pairs.Select(Function(p) p(0)).ToList())
                    Dim start = AtHeight(rafterBeam, z)
                    Dim [end] = If(collarToBeam, OnGirder(start, Uphill(rafterBeam), girder), AtHeight(pairs.First(Function(p) p(0) Is rafterBeam)(1), z))
                    Dim along = ([end] - start).Normalize()
                    ' The vertical cut takes its distance off each end that meets a rafter.
                    start += along * cut
                    If Not collarToBeam Then [end] -= along * cut
                    Dim side = XYZ.BasisZ.CrossProduct(along) * (MyParameter.GetValue(rafterBeam.Symbol, "b") + b) / 2
                    For Each s In sides(form.m_CollarType)
                        CreateBeam(doc, Line.CreateBound(start + side * s, [end] + side * s), collarType,
                                   If(form.m_CollarHLevel, TryCast(doc.GetElement(rafterBeam.LevelId), Level)), ZJustification.Top)
                    Next
                Next
            End If
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' The ridge (highest top end) and the heights between which a collar fits on all the rafters, in user units.
    ''' </summary>
    Private Shared Sub SetCollarLimits(ByVal data As Dictionary(Of String, Object), ByVal rafters As IEnumerable(Of FamilyInstance))
        data("TopZ") = GuiUnits.FeetToUserUnits(rafters.Max(Function(r) Ends(r)(1).Z))
        data("LimitMinZ") = GuiUnits.FeetToUserUnits(rafters.Max(Function(r) Ends(r)(0).Z))
        data("LimitMaxZ") = GuiUnits.FeetToUserUnits(rafters.Min(Function(r) Ends(r)(1).Z))
    End Sub

    ''' <summary>
    ''' Rafters in pairs that slope up towards each other in one vertical plane.
    ''' </summary>
    Private Shared Function RafterPairs(ByVal rafters As List(Of FamilyInstance)) As List(Of FamilyInstance())
        Dim pairs As New List(Of FamilyInstance())
        Dim left = rafters.ToList()
        While left.Count > 0
            Dim rafter = left(0)
            left.RemoveAt(0)
            Dim up = Uphill(rafter)
            Dim other = left.FirstOrDefault(Function(r) Uphill(r).DotProduct(up) < -0.999 AndAlso Math.Abs((Ends(r)(0) - Ends(rafter)(0)).CrossProduct(up).Z) < 0.01)
            If other IsNot Nothing Then
                pairs.Add({rafter, other})
                left.Remove(other)
            End If
        End While
        Return pairs
    End Function

    Private Shared Function Axis(ByVal beam As FamilyInstance) As Line
        Return CType(CType(beam.Location, LocationCurve).Curve, Line)
    End Function

    Private Shared Function IsHorizontal(ByVal beam As FamilyInstance) As Boolean
        Return Math.Abs(Axis(beam).Direction.Z) < 0.001
    End Function

    ''' <summary>
    ''' The end points of the beam's axis, the lower one first.
    ''' </summary>
    Private Shared Function Ends(ByVal beam As FamilyInstance) As XYZ()
        Return {Axis(beam).GetEndPoint(0), Axis(beam).GetEndPoint(1)}.OrderBy(Function(p) p.Z).ToArray()
    End Function

    ''' <summary>
    ''' The horizontal direction in which the beam rises.
    ''' </summary>
    Private Shared Function Uphill(ByVal beam As FamilyInstance) As XYZ
        Dim e = Ends(beam)
        Return New XYZ(e(1).X - e(0).X, e(1).Y - e(0).Y, 0).Normalize()
    End Function

    Private Shared Function Slope(ByVal beam As FamilyInstance) As Double
        Dim e = Ends(beam)
        Return (e(1).Z - e(0).Z) / New XYZ(e(1).X - e(0).X, e(1).Y - e(0).Y, 0).GetLength()
    End Function

    ''' <summary>
    ''' The point of the beam's axis at the height z.
    ''' </summary>
    Private Shared Function AtHeight(ByVal beam As FamilyInstance, ByVal z As Double) As XYZ
        Dim e = Ends(beam)
        Return e(0) + (e(1) - e(0)) * ((z - e(0).Z) / (e(1).Z - e(0).Z))
    End Function

    ''' <summary>
    ''' Where the horizontal line from start in the direction meets the girder's axis, seen from above.
    ''' </summary>
    Private Shared Function OnGirder(ByVal start As XYZ, ByVal direction As XYZ, ByVal girder As FamilyInstance) As XYZ
        Dim g = Axis(girder)
        Return start + direction * ((g.Origin - start).CrossProduct(g.Direction).Z / direction.CrossProduct(g.Direction).Z)
    End Function

End Class
End Namespace
