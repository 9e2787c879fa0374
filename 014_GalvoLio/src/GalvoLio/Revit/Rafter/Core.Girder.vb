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
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim beamTypes = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If
        Dim rafter = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickRafter")), FamilyInstance)
        Dim slope = SlopeOf(rafter)
        If slope.Uphill Is Nothing Then
            Fail("Error_GirderPickRafter")
            Return
        End If
        ' Looking up the slope; the rafters are ordered from the right one to the left one.
        Dim left = XYZ.BasisZ.CrossProduct(slope.Uphill)
        Dim rafters = RaftersOfSlope(rafter).OrderBy(Function(r) TopLine(r).Origin.DotProduct(left)).ToList()
        Dim rafterH = GuiUnits.FeetToUserUnits(MyParameter.GetValue(rafter.Symbol, "h", "d"))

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
        SetGirderCornerBeam(data, "Left", rafters.Last())
        SetGirderCornerBeam(data, "Right", rafters.First())

        Dim current = beamTypes.Find(Function(t) t.ToString() = data("BeamType"))
        Dim controlData As Dictionary(Of String, Object) = Nothing
        Dim form As FormGirder
        Do
            form = New FormGirder(data, controlData) With {.beamTypes = beamTypes, .CurrentBeamType = current}
            Dim answer = form.ShowDialog()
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
        Dim bySlope = form.m_TopCutBySlope Or form.m_RotateBySlope
        Dim run = (form.m_RidgeZ - form.m_GirderBeamZ) / Math.Tan(slope.Angle) - (form.m_RafterH - form.m_RafterHCut) / Math.Sin(slope.Angle) +
                  If(bySlope, form.m_GirderBeamB / 2, 0)
        Dim centre = slope.High - slope.Uphill * GuiUnits.UserUnitsToFeet(run)
        Dim atLeft = TopLine(rafters.Last()).Origin.DotProduct(left) + If(form.m_GirderEndLeftConnected, 0, GuiUnits.UserUnitsToFeet(form.m_CornerBeamLeftB) / 2)
        Dim atRight = TopLine(rafters.First()).Origin.DotProduct(left) - If(form.m_GirderEndRightConnected, 0, GuiUnits.UserUnitsToFeet(form.m_CornerBeamRightB) / 2)
        Dim z = GuiUnits.UserUnitsToFeet(form.m_GirderBeamZ)
        Dim across = Function(x As Double) New XYZ(centre.X, centre.Y, z) + left * (x - centre.DotProduct(left))

        Using t As New Transaction(doc, action)
            t.Start()
            Dim girderType = GetBeamType(current.Symbol, GuiUnits.UserUnitsToFeet(form.m_GirderBeamB), GuiUnits.UserUnitsToFeet(form.m_GirderBeamH))
            ' From left to right, so that turning the section by the slope angle lays its top in the slope.
            Dim girder = CreateBeam(doc, Line.CreateBound(across(atLeft), across(atRight)), girderType, doc.GetElement(rafter.LevelId), ZJustification.Top)
            If form.m_RotateBySlope Then girder.get_Parameter(BuiltInParameter.STRUCTURAL_BEND_DIR_ANGLE).Set(slope.Angle)
            If form.m_TopCutBySlope Then girder.LookupParameter("Top Cut Angle")?.Set(slope.Angle)
            t.Commit()
        End Using
        form.Dispose()
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' An outermost rafter as the corner beam at that end of the girder: a common rafter across it.
    ''' </summary>
    Private Shared Sub SetGirderCornerBeam(ByVal data As Dictionary(Of String, Object), ByVal side As String, ByVal rafter As FamilyInstance)
        Dim slope = SlopeOf(rafter)
        Dim key = "CornerBeam" & side
        data(key & "BottomZ") = GuiUnits.FeetToUserUnits(slope.Low.Z)
        data(key & "TopZ") = GuiUnits.FeetToUserUnits(slope.High.Z)
        data(key & "B") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(rafter.Symbol, "b"))
        data(key & "H") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(rafter.Symbol, "h", "d"))
        data(key & "SlopeAngle") = slope.Angle
        data(key & "SBSAngle") = Math.PI / 2
        data(key & "Type") = "Common"
        For Each name In {"OtherSBSH", "OtherSBSSlopeAngle", "OtherSBSAngle", "_B_Start", "_B_Left_Start", "_B_Right_Start", "_B_End", "_B_Left_End",
                          "_B_Right_End", "_Horizontal_Start_Cut_From_Top"}
            data(key & name) = 0.0
        Next
    End Sub

    ''' <summary>
    ''' The wall or beam the rafters rest on: its width, and the height of the rafters' top above its axis.
    ''' </summary>
    Private Sub PickGirderWallOrBeam(ByVal data As Dictionary(Of String, Object), ByVal slope As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double))
        Dim picked = PickElement({BuiltInCategory.OST_Walls, BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickWallOrBeam"))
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
        Dim run = ((axis.GetEndPoint(0) + axis.GetEndPoint(1)) / 2 - slope.High).DotProduct(slope.Uphill)
        data("WallZ") = GuiUnits.FeetToUserUnits(slope.High.Z + run * Math.Tan(slope.Angle))
        data("WallDefined") = True
    End Sub

    ''' <summary>
    ''' The girder whose size and height the new one takes.
    ''' </summary>
    Private Sub PickSourceGirder(ByVal data As Dictionary(Of String, Object))
        Dim girder = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickSourceGirder")), FamilyInstance)
        Dim top = TopLine(girder)
        data("SourceGirderDefined") = True
        data("SourceGirderB") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(girder.Symbol, "b"))
        data("SourceGirderH") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(girder.Symbol, "h", "d"))
        data("SourceGirderZ") = GuiUnits.FeetToUserUnits(Math.Max(top.GetEndPoint(0).Z, top.GetEndPoint(1).Z))
    End Sub

    ''' <summary>
    ''' The line along the top of the beam's section: its location line moved by its z justification.
    ''' </summary>
    Private Shared Function TopLine(ByVal beam As FamilyInstance) As Line
        Dim axis = CType(CType(beam.Location, LocationCurve).Curve, Line)
        Dim h As Double = MyParameter.GetValue(beam.Symbol, "h", "d")
        Dim justification = beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION)
        Dim below As Double = 0
        If justification IsNot Nothing Then
            Select Case CType(justification.AsInteger(), ZJustification)
                Case ZJustification.Center, ZJustification.Origin
                    below = h / 2
                Case ZJustification.Bottom
                    below = h
            End Select
        End If
        Dim up = (XYZ.BasisZ - axis.Direction * axis.Direction.Z).Normalize()
        Return CType(axis.CreateTransformed(Transform.CreateTranslation(up * below)), Line)
    End Function

    ''' <summary>
    ''' The lower and upper end of the beam's top, its direction up the slope in plan and its slope angle; no
    ''' direction for a level or plumb beam.
    ''' </summary>
    Private Shared Function SlopeOf(ByVal beam As FamilyInstance) As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double)
        Dim top = TopLine(beam)
        Dim low = top.GetEndPoint(0), high = top.GetEndPoint(1)
        If low.Z > high.Z Then
            low = top.GetEndPoint(1)
            high = top.GetEndPoint(0)
        End If
        Dim run = New XYZ(high.X - low.X, high.Y - low.Y, 0)
        If Math.Abs(top.Direction.Z) < 0.000001 OrElse run.IsZeroLength() Then Return (low, high, Nothing, 0)
        Return (low, high, run.Normalize(), Math.Atan2(high.Z - low.Z, run.GetLength()))
    End Function

    ''' <summary>
    ''' The framing beams parallel to the rafter with their tops in the plane of its top: the rafters of its slope.
    ''' </summary>
    Private Shared Function RaftersOfSlope(ByVal rafter As FamilyInstance) As List(Of FamilyInstance)
        Dim top = TopLine(rafter)
        Dim normal = top.Direction.CrossProduct(XYZ.BasisZ).CrossProduct(top.Direction).Normalize()
        Dim inSlope = Function(p As XYZ) Math.Abs((p - top.Origin).DotProduct(normal)) < 0.001
        Return New FilteredElementCollector(rafter.Document).OfClass(GetType(FamilyInstance)).OfCategory(BuiltInCategory.OST_StructuralFraming) _
            .Cast(Of FamilyInstance)().Where(Function(beam) TypeOf TryCast(beam.Location, LocationCurve)?.Curve Is Line) _
            .Where(Function(beam)
                       Dim other = TopLine(beam)
                       Return Math.Abs(other.Direction.DotProduct(top.Direction)) > 0.999999 AndAlso inSlope(other.GetEndPoint(0)) AndAlso inSlope(other.GetEndPoint(1))
                   End Function).ToList()
    End Function

End Class
End Namespace
