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
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        Dim beamTypes As List(Of FamilySymbolExt) = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If

        ' Level beams picked are collars to update, the others rafters.
        Dim beams As New List(Of FamilyInstance)
        Dim collars As New List(Of FamilyInstance)
        Dim rafters As New List(Of FamilyInstance)
        For Each oElem As Element In GetSelectedOrPickedElements({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickCollarBeams"))
            Dim oBeam As FamilyInstance = TryCast(oElem, FamilyInstance)
            ' Elements that are not family instances with a straight axis are ignored.
            If oBeam Is Nothing OrElse Not TypeOf oBeam.Location Is LocationCurve OrElse Not TypeOf CType(oBeam.Location, LocationCurve).Curve Is Line Then Continue For
            beams.Add(oBeam)
            If IsHorizontal(oBeam) Then
                collars.Add(oBeam)
            ElseIf Not rafters.Contains(oBeam) Then
                rafters.Add(oBeam)
            End If
        Next
        ' Picking any level beam means updating collars, and then no sloped beam may be picked
        ' with it. An empty pick fails as well.
        Dim updateMode As Boolean = collars.Count > 0
        If beams.Count = 0 OrElse (updateMode AndAlso rafters.Count > 0) Then
            Fail("Error_CollarPickBeams")
            Return
        End If
        Dim pairs As List(Of FamilyInstance()) = RafterPairs(rafters)
        ' A new collar runs to a girder only when creating and no pair of opposite rafters was
        ' found.
        Dim collarToBeam As Boolean = Not updateMode AndAlso pairs.Count = 0

        ' CollarDistance and VerticalCutDistance are remembered in user units, unlike the feet
        ' used for beam systems.
        Dim last As New Dictionary(Of String, Object) From {
            {"BeamType", ""}, {"CollarType", 0}, {"CollarLevel", ""}, {"CollarDistance", GuiUnits.ValueByUnitSystem(1000, 40)},
            {"VerticalCut", False}, {"VerticalCutDistance", GuiUnits.ValueByUnitSystem(100, 4)}}
        LoadLastValues(action, last)
        Dim currentBeamType As FamilySymbolExt = Nothing
        If updateMode Then
            ' In update mode the first collar's type is preselected; otherwise the type remembered
            ' by its text.
            currentBeamType = FindBeamType(beamTypes, collars(0).Symbol)
        Else
            currentBeamType = FindBeamTypeByName(beamTypes, last("BeamType"))
        End If
        ' The size shown first: the current type's, else the first type's.
        Dim sizeOf As FamilySymbol = beamTypes(0).Symbol
        If currentBeamType IsNot Nothing Then sizeOf = currentBeamType.Symbol
        ' The height is rounded to GuiUnits.RoundLength digits, so the form shows a tidy value.
        Dim collarH As Double = Math.Round(GuiUnits.FeetToUserUnits(MyParameter.GetValue(sizeOf, "h", "d")), GuiUnits.RoundLength)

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
            Dim collarZ As Double = GuiUnits.FeetToUserUnits(TopLine(collars(0)).Evaluate(0.5, True).Z)
            data("CollarHLevel") = TryCast(doc.GetElement(collars(0).LevelId), Level)
            data("CollarZ") = collarZ
            data("TopZ") = collarZ
            data("LimitMinZ") = 0.0
            data("LimitMaxZ") = 0.0
        Else
            SetCollarLimits(data, rafters)
            ' The remembered level is found by its UniqueId; an empty or stale id gives Nothing.
            Dim oLevel As Level = TryCast(doc.GetElement(CStr(last("CollarLevel"))), Level)
            data("CollarHLevel") = oLevel
            If oLevel Is Nothing Then
                ' Without a level the height is measured down from the ridge: TopZ 5000 and
                ' distance 1000 give 4000.
                data("CollarZ") = data("TopZ") - last("CollarDistance")
            Else
                ' With a level the distance reaches the collar's underside, so the height is added
                ' for its top: elevation 3000, distance 1000 and height 200 give 4200.
                data("CollarZ") = GuiUnits.FeetToUserUnits(oLevel.ProjectElevation) + last("CollarDistance") + collarH
            End If
        End If

        Dim source As FamilyInstance = Nothing
        Dim girder As FamilyInstance = Nothing
        Dim controlData As Dictionary(Of String, Object) = Nothing
        Dim form As FormCollar
        Do
            ' The form is rebuilt on each pass from data and from the control state of the
            ' previous form, so a pick keeps the user's entries.
            form = New FormCollar(data, controlData) With {.beamTypes = beamTypes, .beamTypesDouble = beamTypes, .CurrentBeamType = currentBeamType}
            Dim answer As DialogResult = form.ShowDialog()
            ' The flag is cleared after each showing, so only the showing right after a "beam z"
            ' pick sees it as True.
            data("PickedBeamZPickedNow") = False
            If answer = DialogResult.OK Then Exit Do
            If answer <> DialogResult.Retry Then
                Result = Result.Cancelled
                Return
            End If

            ' Retry means the user pressed a pick button; form.Pick names what the picked beam is
            ' for.
            controlData = form.control_data
            Try
                Dim picked As FamilyInstance = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickBeam")), FamilyInstance)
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
                        ' A picked source rafter narrows the height limits to that rafter alone.
                        SetCollarLimits(data, {picked})
                    Case "girder"
                        ' To take collars from the rafters, the girder must run across them.
                        Dim bAlongRafter As Boolean = False
                        If collarToBeam Then
                            For Each oRafter As FamilyInstance In rafters
                                ' A near-zero Z of uphill × girder direction means the girder runs
                                ' along the rafter in plan. Uphill (1,0,0) with girder (1,0,0)
                                ' gives 0 and is rejected; with (0,1,0) it gives 1.
                                If Math.Abs(Uphill(oRafter).CrossProduct(Axis(picked).Direction).Z) < 0.01 Then bAlongRafter = True
                            Next
                        End If
                        If Not IsHorizontal(picked) OrElse bAlongRafter Then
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
                        Dim oLevel As Level = TryCast(doc.GetElement(picked.LevelId), Level)
                        ' A beam without a level is measured from the first level of the list.
                        If oLevel Is Nothing Then
                            For Each oFirst As Level In MyLevel.LevelList(doc).Values
                                oLevel = oFirst
                                Exit For
                            Next
                        End If
                        data("PickedBeamZPicked") = True
                        data("PickedBeamZPickedNow") = True
                        data("PickedBeamZLevelProjectElevation") = GuiUnits.FeetToUserUnits(oLevel.ProjectElevation)
                        data("PickedBeamZOffset") = GuiUnits.FeetToUserUnits(TopLine(picked).Evaluate(0.5, True).Z - oLevel.ProjectElevation)
                End Select
            Catch ex As Exception
                ' Esc during the pick returns to the form.
                If Not TypeOf ex Is Autodesk.Revit.Exceptions.OperationCanceledException Then Throw
            End Try
        Loop

        ' The results are read from the last form, the one closed with OK.
        Dim chosen As FamilySymbolExt = CType(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt)
        Dim z As Double = GuiUnits.UserUnitsToFeet(form.m_CollarZ)
        Dim b As Double = GuiUnits.UserUnitsToFeet(form.m_CollarB)
        Dim cut As Double = 0.0
        If form.m_VerticalCut Then cut = GuiUnits.UserUnitsToFeet(form.m_VerticalCutDistance)
        ' Values are remembered only when creating, not when updating.
        If Not updateMode Then
            ' The height is remembered from the level chosen, else from the ridge.
            Dim sLevel As String = ""
            ' oDistance starts as the depth below the ridge and is replaced by the height above
            ' the level when a level is chosen, matching how the height is rebuilt when the form
            ' opens.
            Dim oDistance As Object = data("TopZ") - form.m_CollarZ
            If form.m_CollarHLevel IsNot Nothing Then
                sLevel = form.m_CollarHLevel.UniqueId
                oDistance = form.m_CollarZ - form.m_CollarH - GuiUnits.FeetToUserUnits(form.m_CollarHLevel.ProjectElevation)
            End If
            SaveLastValues(action, New Dictionary(Of String, Object) From {
                {"BeamType", chosen.ToString()}, {"CollarType", form.m_CollarType}, {"CollarLevel", sLevel}, {"CollarDistance", oDistance},
                {"VerticalCut", form.m_VerticalCut}, {"VerticalCutDistance", form.m_VerticalCutDistance}})
        End If

        Using t As New Transaction(doc, action)
            t.Start()
            Dim collarType As FamilySymbol = GetBeamType(chosen.Symbol, b, GuiUnits.UserUnitsToFeet(form.m_CollarH))
            If updateMode Then
                For Each collar As FamilyInstance In collars
                    collar.Symbol = collarType
                    ' Raised or lowered to the new height; with the source rafterBeam picked, each end follows its slope.
                    Dim axisLine As Line = Axis(collar)
                    ' dz is how far the collar's top must move to reach the new height.
                    Dim dz As Double = z - TopLine(collar).Evaluate(0.5, True).Z
                    Dim longer As Double = 0.0
                    ' Rafters that slope inward make a raised collar shorter: with slope 0.5 and
                    ' dz 0.25, longer is -0.5 and each end moves 0.5 inward.
                    If source IsNot Nothing Then longer = -dz / Slope(source)
                    CType(collar.Location, LocationCurve).Curve = Line.CreateBound(axisLine.GetEndPoint(0) - axisLine.Direction * longer + XYZ.BasisZ * dz,
                                                                                   axisLine.GetEndPoint(1) + axisLine.Direction * longer + XYZ.BasisZ * dz)
                Next
            Else
                ' Connection types: single in the rafters' plane, left, right, or one on each side.
                Dim sides()() As Double = {New Double() {0}, New Double() {1}, New Double() {-1}, New Double() {1, -1}}
                ' Each collar runs from a rafter to the girder, or to the other rafter of its pair.
                Dim lstFrom As New List(Of FamilyInstance)
                Dim lstTo As New List(Of FamilyInstance)
                If collarToBeam Then
                    lstFrom.AddRange(rafters)
                Else
                    For Each oPair As FamilyInstance() In pairs
                        lstFrom.Add(oPair(0))
                        lstTo.Add(oPair(1))
                    Next
                End If
                For i As Integer = 0 To lstFrom.Count - 1
                    Dim rafterBeam As FamilyInstance = lstFrom(i)
                    ' Both ends are found at the collar's top height on the rafters' axes.
                    Dim start As XYZ = AtHeight(rafterBeam, z)
                    Dim [end] As XYZ
                    If collarToBeam Then
                        ' Toward the girder the collar runs level, uphill from the rafter, until
                        ' it meets the girder's axis in plan.
                        [end] = OnGirder(start, Uphill(rafterBeam), girder)
                    Else
                        [end] = AtHeight(lstTo(i), z)
                    End If
                    Dim along As XYZ = ([end] - start).Normalize()
                    ' The vertical cut takes its distance off each end that meets a rafter.
                    start += along * cut
                    If Not collarToBeam Then [end] -= along * cut
                    ' The offset is horizontal and square to the collar, half the rafter's width
                    ' plus half the collar's, so side collars sit against the rafter's faces:
                    ' widths 0.25 and 0.2 give 0.225.
                    Dim side As XYZ = XYZ.BasisZ.CrossProduct(along) * (MyParameter.GetValue(rafterBeam.Symbol, "b") + b) / 2
                    Dim oLevel As Level = form.m_CollarHLevel
                    If oLevel Is Nothing Then oLevel = TryCast(doc.GetElement(rafterBeam.LevelId), Level)
                    ' The collar type chosen in the form indexes sides, so it must be 0 to 3; each
                    ' value in the chosen row makes one collar.
                    For Each s As Double In sides(form.m_CollarType)
                        CreateBeam(doc, Line.CreateBound(start + side * s, [end] + side * s), collarType, oLevel, ZJustification.Top)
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
        ' Starting values let the first rafter set all three limits.
        Dim dTop As Double = Double.MinValue
        Dim dMin As Double = Double.MinValue
        Dim dMax As Double = Double.MaxValue
        For Each oRafter As FamilyInstance In rafters
            Dim e As XYZ() = Ends(oRafter)
            dTop = Math.Max(dTop, e(1).Z)
            ' The lowest height that fits is the highest of the lower ends, and the highest is the
            ' lowest of the upper ends. Rafters from 0 to 3.5 and from 0.5 to 3 give the range 0.5
            ' to 3.
            dMin = Math.Max(dMin, e(0).Z)
            dMax = Math.Min(dMax, e(1).Z)
        Next
        data("TopZ") = GuiUnits.FeetToUserUnits(dTop)
        data("LimitMinZ") = GuiUnits.FeetToUserUnits(dMin)
        data("LimitMaxZ") = GuiUnits.FeetToUserUnits(dMax)
    End Sub

    ''' <summary>
    ''' Rafters in pairs that slope up towards each other in one vertical plane.
    ''' </summary>
    Private Shared Function RafterPairs(ByVal rafters As List(Of FamilyInstance)) As List(Of FamilyInstance())
        Dim pairs As New List(Of FamilyInstance())
        ' Pairing is greedy: each rafter takes the first rafter left that matches, and rafters
        ' without a partner are dropped.
        Dim left As New List(Of FamilyInstance)(rafters)
        While left.Count > 0
            Dim rafter As FamilyInstance = left(0)
            left.RemoveAt(0)
            Dim up As XYZ = Uphill(rafter)
            Dim other As FamilyInstance = Nothing
            For Each oRafter As FamilyInstance In left
                ' Opposite means uphill directions point almost opposite ways. Being in one plane
                ' means the plan offset between lower ends lies along uphill: ends (0,0) and
                ' (10,0) with uphill (1,0) give 0, while (10,1) gives -1.
                If Uphill(oRafter).DotProduct(up) < -0.999 AndAlso Math.Abs((Ends(oRafter)(0) - Ends(rafter)(0)).CrossProduct(up).Z) < 0.01 Then
                    other = oRafter
                    Exit For
                End If
            Next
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
        ' A beam counts as level when its axis direction has |Z| under 0.001.
        Return Math.Abs(Axis(beam).Direction.Z) < 0.001
    End Function

    ''' <summary>
    ''' The end points of the beam's axis, the lower one first.
    ''' </summary>
    Private Shared Function Ends(ByVal beam As FamilyInstance) As XYZ()
        Dim p0 As XYZ = Axis(beam).GetEndPoint(0)
        Dim p1 As XYZ = Axis(beam).GetEndPoint(1)
        ' On equal heights the axis order is kept.
        If p1.Z < p0.Z Then Return {p1, p0}
        Return {p0, p1}
    End Function

    ''' <summary>
    ''' The horizontal direction in which the beam rises.
    ''' </summary>
    Private Shared Function Uphill(ByVal beam As FamilyInstance) As XYZ
        Dim e As XYZ() = Ends(beam)
        ' The vertical part of the axis is dropped; a vertical beam gives zero length.
        Return New XYZ(e(1).X - e(0).X, e(1).Y - e(0).Y, 0).Normalize()
    End Function

    Private Shared Function Slope(ByVal beam As FamilyInstance) As Double
        Dim e As XYZ() = Ends(beam)
        ' Slope is rise over plan run: a rise of 1 over a run of 2 gives 0.5.
        Return (e(1).Z - e(0).Z) / New XYZ(e(1).X - e(0).X, e(1).Y - e(0).Y, 0).GetLength()
    End Function

    ''' <summary>
    ''' The point of the beam's axis at the height z.
    ''' </summary>
    Private Shared Function AtHeight(ByVal beam As FamilyInstance, ByVal z As Double) As XYZ
        Dim e As XYZ() = Ends(beam)
        ' Linear interpolation between the ends: for ends at z 0 and 4, z = 1 gives the point a
        ' quarter of the way along. Heights outside the ends extrapolate.
        Return e(0) + (e(1) - e(0)) * ((z - e(0).Z) / (e(1).Z - e(0).Z))
    End Function

    ''' <summary>
    ''' Where the horizontal line from start in the direction meets the girder's axis, seen from above.
    ''' </summary>
    Private Shared Function OnGirder(ByVal start As XYZ, ByVal direction As XYZ, ByVal girder As FamilyInstance) As XYZ
        Dim g As Line = Axis(girder)
        ' This is a plan intersection from cross-product Z values. Start (0,0), direction (1,0)
        ' and a girder through (5,0) along (0,1) give 5 / 1 = 5, so the point is (5,0) at start's
        ' height. The girder check above rejects girders that are near-parallel in plan.
        Return start + direction * ((g.Origin - start).CrossProduct(g.Direction).Z / direction.CrossProduct(g.Direction).Z)
    End Function

End Class
End Namespace
