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
    ''' A girder under the rafters of the picked rafter's slope, parallel to the eaves, from the outermost rafter
    ''' on the left to the one on the right, at the height and with the cuts FormGirder works out. The form's
    ''' picks give it the wall or beam the rafters rest on and a girder to take the height from.
    ''' </summary>
    Private Sub CreateGirder()
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        Dim beamTypes As List(Of FamilySymbolExt) = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If
        Dim rafter As FamilyInstance = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickRafter")), FamilyInstance)
        Dim slope As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double) = SlopeOf(rafter)
        If slope.Uphill Is Nothing Then
            Fail("Error_GirderPickRafter")
            Return
        End If
        ' Looking up the slope; the rafters are ordered from the right one to the left one.
        Dim left As XYZ = XYZ.BasisZ.CrossProduct(slope.Uphill)
        Dim rafters As New List(Of FamilyInstance)
        For Each oRafter As FamilyInstance In RaftersOfSlope(rafter)
            Dim i As Integer = rafters.Count
            While i > 0 AndAlso TopLine(rafters(i - 1)).Origin.DotProduct(left) > TopLine(oRafter).Origin.DotProduct(left)
                i -= 1
            End While
            rafters.Insert(i, oRafter)
        Next
        Dim rafterH As Double = GuiUnits.FeetToUserUnits(MyParameter.GetValue(rafter.Symbol, "h", "d"))

        Dim data As New Dictionary(Of String, Object) From {
            {"BeamType", ""}, {"RafterHCut", 0.0}, {"TopCutBySlope", False}, {"RotateBySlope", False}, {"LeftEndConnected", True}, {"RightEndConnected", True}}
        LoadLastValues("FormGirder", data)
        data("LevelList") = MyLevel.LevelList(doc)
        data("RidgeZ") = GuiUnits.FeetToUserUnits(slope.High.Z)
        data("WallDefined") = False
        data("WallWidth") = 0.0
        data("WallZ") = 0.0
        data("WallOrBeam") = "Wall"
        data("SourceGirderDefined") = False
        data("SourceGirderB") = 0.0
        data("SourceGirderH") = 0.0
        data("SourceGirderZ") = 0.0
        data("SourceGirderOffset") = 0.0
        data("SourceGirderIntersect") = False
        data("SourceGirderIntersectionLeft") = False
        data("RafterB") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(rafter.Symbol, "b"))
        data("RafterH") = rafterH
        data("RafterSlopeAngle") = slope.Angle
        ' Half way up the rafter, under it.
        data("GirderBeamZ") = GuiUnits.FeetToUserUnits((slope.Low.Z + slope.High.Z) / 2) - (rafterH - data("RafterHCut")) / Math.Cos(slope.Angle)
        SetGirderCornerBeams(data, rafter, rafters, left)

        Dim current As FamilySymbolExt = FindBeamTypeByName(beamTypes, data("BeamType"))
        Dim controlData As Dictionary(Of String, Object) = Nothing
        Dim form As FormGirder
        Do
            form = New FormGirder(data, controlData) With {.beamTypes = beamTypes, .CurrentBeamType = current}
            Dim answer As DialogResult = form.ShowDialog()
            current = TryCast(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt)
            If answer = DialogResult.OK Then Exit Do
            form.Dispose()
            If answer <> DialogResult.Retry Then
                Result = Result.Cancelled
                Return
            End If
            controlData = form.control_data
            If form.Pick = "wall or beam" Then
                PickGirderWallOrBeam(data, slope)
            Else
                PickSourceGirder(data)
            End If
        Loop
        data("BeamType") = current.ToString()
        data("RafterHCut") = form.m_RafterHCut
        data("TopCutBySlope") = form.m_TopCutBySlope
        data("RotateBySlope") = form.m_RotateBySlope
        data("LeftEndConnected") = form.m_GirderEndLeftConnected
        data("RightEndConnected") = form.m_GirderEndRightConnected
        SaveLastValues("FormGirder", data)

        ' The girder's top lies where the rafters' (cut) underside reaches its height; cut or turned by the
        ' slope, its upper edge does.
        Dim bySlope As Boolean = form.m_TopCutBySlope Or form.m_RotateBySlope
        Dim run As Double = (form.m_RidgeZ - form.m_GirderBeamZ) / Math.Tan(slope.Angle) - (form.m_RafterH - form.m_RafterHCut) / Math.Sin(slope.Angle)
        If bySlope Then run += form.m_GirderBeamB / 2
        Dim centre As XYZ = slope.High - slope.Uphill * GuiUnits.UserUnitsToFeet(run)
        ' An end not connected stops half the corner beam's width short of it.
        Dim atLeft As Double = TopLine(rafters(rafters.Count - 1)).Origin.DotProduct(left)
        If Not form.m_GirderEndLeftConnected Then atLeft += GuiUnits.UserUnitsToFeet(form.m_CornerBeamLeftB) / 2
        Dim atRight As Double = TopLine(rafters(0)).Origin.DotProduct(left)
        If Not form.m_GirderEndRightConnected Then atRight -= GuiUnits.UserUnitsToFeet(form.m_CornerBeamRightB) / 2
        Dim z As Double = GuiUnits.UserUnitsToFeet(form.m_GirderBeamZ)
        Dim oAxis As New XYZ(centre.X, centre.Y, z)

        Using t As New Transaction(doc, action)
            t.Start()
            Dim girderType As FamilySymbol = GetBeamType(current.Symbol, GuiUnits.UserUnitsToFeet(form.m_GirderBeamB), GuiUnits.UserUnitsToFeet(form.m_GirderBeamH))
            ' From left to right, so that turning the section by the slope angle lays its top in the slope.
            Dim girder As FamilyInstance = CreateBeam(doc, Line.CreateBound(oAxis + left * (atLeft - centre.DotProduct(left)), oAxis + left * (atRight - centre.DotProduct(left))),
                                                      girderType, doc.GetElement(rafter.LevelId), ZJustification.Top)
            If form.m_RotateBySlope Then girder.get_Parameter(BuiltInParameter.STRUCTURAL_BEND_DIR_ANGLE).Set(slope.Angle)
            If form.m_TopCutBySlope AndAlso girder.LookupParameter("Top Cut Angle") IsNot Nothing Then girder.LookupParameter("Top Cut Angle").Set(slope.Angle)
            t.Commit()
        End Using
        form.Dispose()
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' The beam at each end of the girder, as FormGirder reads it: the hip or valley beam that bounds the slope on
    ''' that side, with the rafter of the other slope beside it, or else the outermost rafter, a common one.
    ''' </summary>
    Private Shared Sub SetGirderCornerBeams(ByVal data As Dictionary(Of String, Object), ByVal rafter As FamilyInstance,
                                            ByVal rafters As List(Of FamilyInstance), ByVal left As XYZ)
        Dim oTop As Line = TopLine(rafter)
        Dim oNormal As XYZ = oTop.Direction.CrossProduct(XYZ.BasisZ).CrossProduct(oTop.Direction).Normalize()
        Dim dCentre As Double = (TopLine(rafters(0)).Origin.DotProduct(left) + TopLine(rafters(rafters.Count - 1)).Origin.DotProduct(left)) / 2
        Dim oLeftBeam As FamilyInstance = Nothing
        Dim oRightBeam As FamilyInstance = Nothing
        Dim lstBeams As New List(Of FamilyInstance)
        For Each oBeam As FamilyInstance In New FilteredElementCollector(rafter.Document).OfClass(GetType(FamilyInstance)).OfCategory(BuiltInCategory.OST_StructuralFraming)
            Dim oLocation As LocationCurve = TryCast(oBeam.Location, LocationCurve)
            If oLocation Is Nothing OrElse Not TypeOf oLocation.Curve Is Line Then Continue For
            If SlopeOf(oBeam).Uphill Is Nothing Then Continue For
            lstBeams.Add(oBeam)
            ' A hip or valley lies with its top in the slope, at an angle to the rafters.
            Dim oBeamTop As Line = TopLine(oBeam)
            If Math.Abs(oBeamTop.Direction.DotProduct(oTop.Direction)) > 0.999999 Then Continue For
            If Math.Abs((oBeamTop.GetEndPoint(0) - oTop.Origin).DotProduct(oNormal)) > 0.01 OrElse Math.Abs((oBeamTop.GetEndPoint(1) - oTop.Origin).DotProduct(oNormal)) > 0.01 Then Continue For
            Dim dAt As Double = oBeamTop.Evaluate(0.5, True).DotProduct(left)
            If dAt > dCentre AndAlso (oLeftBeam Is Nothing OrElse dAt > TopLine(oLeftBeam).Evaluate(0.5, True).DotProduct(left)) Then oLeftBeam = oBeam
            If dAt < dCentre AndAlso (oRightBeam Is Nothing OrElse dAt < TopLine(oRightBeam).Evaluate(0.5, True).DotProduct(left)) Then oRightBeam = oBeam
        Next
        If oLeftBeam Is Nothing Then
            SetGirderCornerBeam(data, "Left", rafters(rafters.Count - 1), False, left, lstBeams)
        Else
            SetGirderCornerBeam(data, "Left", oLeftBeam, True, left, lstBeams)
        End If
        If oRightBeam Is Nothing Then
            SetGirderCornerBeam(data, "Right", rafters(0), False, -left, lstBeams)
        Else
            SetGirderCornerBeam(data, "Right", oRightBeam, True, -left, lstBeams)
        End If
    End Sub

    ''' <summary>
    ''' The corner beam at one end of the girder; outward is the direction of that end along the girder.
    ''' </summary>
    Private Shared Sub SetGirderCornerBeam(ByVal data As Dictionary(Of String, Object), ByVal side As String, ByVal beam As FamilyInstance,
                                           ByVal isCorner As Boolean, ByVal outward As XYZ, ByVal beams As List(Of FamilyInstance))
        Dim slope As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double) = SlopeOf(beam)
        Dim key As String = "CornerBeam" & side
        data(key & "BottomZ") = GuiUnits.FeetToUserUnits(slope.Low.Z)
        data(key & "TopZ") = GuiUnits.FeetToUserUnits(slope.High.Z)
        data(key & "B") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(beam.Symbol, "b"))
        data(key & "H") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(beam.Symbol, "h", "d"))
        data(key & "SlopeAngle") = slope.Angle
        ' The angle in plan between the beam and the girder.
        data(key & "SBSAngle") = Math.Acos(Math.Abs(slope.Uphill.DotProduct(outward)))
        data(key & "OtherSBSH") = 0.0
        data(key & "OtherSBSSlopeAngle") = 0.0
        data(key & "OtherSBSAngle") = 0.0
        If Not isCorner Then
            data(key & "Type") = "Common"
        Else
            ' Up the slope a hip turns in over the slope, a valley out of it.
            If slope.Uphill.DotProduct(outward) < 0 Then
                data(key & "Type") = "Hip"
            Else
                data(key & "Type") = "Valley"
            End If
            ' The rafter of the other slope beside it: its top plane holds the beam's top.
            Dim oTop As Line = TopLine(beam)
            For Each oOther As FamilyInstance In beams
                Dim oOtherTop As Line = TopLine(oOther)
                Dim oOtherSlope As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double) = SlopeOf(oOther)
                Dim oNormal As XYZ = oOtherTop.Direction.CrossProduct(XYZ.BasisZ).CrossProduct(oOtherTop.Direction).Normalize()
                If oOther.Id = beam.Id OrElse Math.Abs(oOtherTop.Direction.DotProduct(oTop.Direction)) > 0.999999 Then Continue For
                If Math.Abs(oOtherSlope.Uphill.DotProduct(outward)) < 0.000001 Then Continue For
                If Math.Abs((oTop.GetEndPoint(0) - oOtherTop.Origin).DotProduct(oNormal)) < 0.01 AndAlso Math.Abs((oTop.GetEndPoint(1) - oOtherTop.Origin).DotProduct(oNormal)) < 0.01 Then
                    data(key & "OtherSBSH") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(oOther.Symbol, "h", "d"))
                    data(key & "OtherSBSSlopeAngle") = oOtherSlope.Angle
                    data(key & "OtherSBSAngle") = Math.Acos(Math.Abs(slope.Uphill.DotProduct(XYZ.BasisZ.CrossProduct(oOtherSlope.Uphill))))
                    Exit For
                End If
            Next
        End If

        ' The start is the beam's lower end.
        Dim oAxis As Curve = CType(beam.Location, LocationCurve).Curve
        Dim iStart As Integer = 0
        If oAxis.GetEndPoint(1).Z < oAxis.GetEndPoint(0).Z Then iStart = 1
        Dim dStart As Double() = EndCutLengths(beam, iStart)
        Dim dEnd As Double() = EndCutLengths(beam, 1 - iStart)
        data(key & "_B_Start") = GuiUnits.FeetToUserUnits(dStart(0))
        data(key & "_B_Left_Start") = GuiUnits.FeetToUserUnits(dStart(1))
        data(key & "_B_Right_Start") = GuiUnits.FeetToUserUnits(dStart(2))
        data(key & "_B_End") = GuiUnits.FeetToUserUnits(dEnd(0))
        data(key & "_B_Left_End") = GuiUnits.FeetToUserUnits(dEnd(1))
        data(key & "_B_Right_End") = GuiUnits.FeetToUserUnits(dEnd(2))
        data(key & "_Horizontal_Start_Cut_From_Top") = GuiUnits.FeetToUserUnits(dStart(3))
    End Sub

    ''' <summary>
    ''' How far in from the end of the beam's axis, in plan, the cut at that end reaches: at the axis, at the left
    ''' and the right side (looking along the beam) and at the middle of its top; all 0 where the end is not cut.
    ''' </summary>
    Private Shared Function EndCutLengths(ByVal beam As FamilyInstance, ByVal iEnd As Integer) As Double()
        Dim dLengths As Double() = {0, 0, 0, 0}
        Dim oRef As Reference = StructuralFramingUtils.GetEndReference(beam, iEnd)
        If oRef Is Nothing Then Return dLengths
        Dim oPlane As Plane = CType(beam.Document.GetElement(oRef), ReferencePlane).GetPlane()
        Dim oAxis As Curve = CType(beam.Location, LocationCurve).Curve
        Dim oEnd As XYZ = oAxis.GetEndPoint(iEnd)
        Dim oInward As XYZ = oAxis.GetEndPoint(1 - iEnd) - oEnd
        oInward = New XYZ(oInward.X, oInward.Y, 0).Normalize()
        If Math.Abs(oInward.DotProduct(oPlane.Normal)) < 0.000001 Then Return dLengths
        Dim oLeft As XYZ = XYZ.BasisZ.CrossProduct(oAxis.GetEndPoint(1) - oAxis.GetEndPoint(0)).Normalize() * (MyParameter.GetValue(beam.Symbol, "b") / 2)
        Dim oPoints As XYZ() = {oEnd, oEnd + oLeft, oEnd - oLeft, TopLine(beam).GetEndPoint(iEnd)}
        For i As Integer = 0 To 3
            dLengths(i) = Math.Max(0, (oPlane.Origin - oPoints(i)).DotProduct(oPlane.Normal) / oInward.DotProduct(oPlane.Normal))
        Next
        Return dLengths
    End Function

    ''' <summary>
    ''' The wall or beam the rafters rest on: its width, and the height of the rafters' top above its axis.
    ''' </summary>
    Private Sub PickGirderWallOrBeam(ByVal data As Dictionary(Of String, Object), ByVal slope As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double))
        Dim picked As Element = PickElement({BuiltInCategory.OST_Walls, BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickWallOrBeam"))
        Dim axis As Curve
        If TypeOf picked Is Wall Then
            axis = CType(picked.Location, LocationCurve).Curve
            data("WallOrBeam") = "Wall"
            data("WallWidth") = GuiUnits.FeetToUserUnits(CType(picked, Wall).Width)
        Else
            axis = TopLine(CType(picked, FamilyInstance))
            data("WallOrBeam") = "Beam"
            data("WallWidth") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(CType(picked, FamilyInstance).Symbol, "b"))
        End If
        Dim run As Double = ((axis.GetEndPoint(0) + axis.GetEndPoint(1)) / 2 - slope.High).DotProduct(slope.Uphill)
        data("WallZ") = GuiUnits.FeetToUserUnits(slope.High.Z + run * Math.Tan(slope.Angle))
        data("WallDefined") = True
    End Sub

    ''' <summary>
    ''' The girder whose size and height the new one takes.
    ''' </summary>
    Private Sub PickSourceGirder(ByVal data As Dictionary(Of String, Object))
        Dim girder As FamilyInstance = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickSourceGirder")), FamilyInstance)
        Dim top As Line = TopLine(girder)
        data("SourceGirderDefined") = True
        data("SourceGirderB") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(girder.Symbol, "b"))
        data("SourceGirderH") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(girder.Symbol, "h", "d"))
        data("SourceGirderZ") = GuiUnits.FeetToUserUnits(Math.Max(top.GetEndPoint(0).Z, top.GetEndPoint(1).Z))
    End Sub

    ''' <summary>
    ''' The line along the top of the beam's section: its location line moved by its z justification.
    ''' </summary>
    Private Shared Function TopLine(ByVal beam As FamilyInstance) As Line
        Dim axis As Line = CType(CType(beam.Location, LocationCurve).Curve, Line)
        Dim h As Double = MyParameter.GetValue(beam.Symbol, "h", "d")
        Dim justification As Parameter = beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION)
        Dim below As Double = 0
        If justification IsNot Nothing Then
            Select Case CType(justification.AsInteger(), ZJustification)
                Case ZJustification.Center, ZJustification.Origin
                    below = h / 2
                Case ZJustification.Bottom
                    below = h
            End Select
        End If
        Dim up As XYZ = (XYZ.BasisZ - axis.Direction * axis.Direction.Z).Normalize()
        Return CType(axis.CreateTransformed(Transform.CreateTranslation(up * below)), Line)
    End Function

    ''' <summary>
    ''' The lower and upper end of the beam's top, its direction up the slope in plan and its slope angle; no
    ''' direction for a level or plumb beam.
    ''' </summary>
    Private Shared Function SlopeOf(ByVal beam As FamilyInstance) As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double)
        Dim top As Line = TopLine(beam)
        Dim low As XYZ = top.GetEndPoint(0)
        Dim high As XYZ = top.GetEndPoint(1)
        If low.Z > high.Z Then
            low = top.GetEndPoint(1)
            high = top.GetEndPoint(0)
        End If
        Dim run As New XYZ(high.X - low.X, high.Y - low.Y, 0)
        If Math.Abs(top.Direction.Z) < 0.000001 OrElse run.IsZeroLength() Then Return (low, high, Nothing, 0)
        Return (low, high, run.Normalize(), Math.Atan2(high.Z - low.Z, run.GetLength()))
    End Function

    ''' <summary>
    ''' The framing beams parallel to the rafter with their tops in the plane of its top: the rafters of its slope.
    ''' </summary>
    Private Shared Function RaftersOfSlope(ByVal rafter As FamilyInstance) As List(Of FamilyInstance)
        Dim top As Line = TopLine(rafter)
        Dim normal As XYZ = top.Direction.CrossProduct(XYZ.BasisZ).CrossProduct(top.Direction).Normalize()
        Dim rafters As New List(Of FamilyInstance)
        For Each beam As FamilyInstance In New FilteredElementCollector(rafter.Document).OfClass(GetType(FamilyInstance)).OfCategory(BuiltInCategory.OST_StructuralFraming)
            If Not TypeOf beam.Location Is LocationCurve OrElse Not TypeOf CType(beam.Location, LocationCurve).Curve Is Line Then Continue For
            Dim other As Line = TopLine(beam)
            If Math.Abs(other.Direction.DotProduct(top.Direction)) > 0.999999 AndAlso
               Math.Abs((other.GetEndPoint(0) - top.Origin).DotProduct(normal)) < 0.001 AndAlso Math.Abs((other.GetEndPoint(1) - top.Origin).DotProduct(normal)) < 0.001 Then
                rafters.Add(beam)
            End If
        Next
        Return rafters
    End Function

End Class
End Namespace
