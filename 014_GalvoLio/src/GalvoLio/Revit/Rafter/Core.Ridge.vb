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
    ''' The ridge where the slopes of the two picked rafters meet, along the rafters of both slopes, placed as
    ''' FormRidge works it out: across and below the line where the tops of the slopes meet by the form's centre
    ''' line offset and z offset. The form's pick gives it a ridge to take the size and height from; on request
    ''' the rafters of both slopes are cut or lengthened to the ridge.
    ''' </summary>
    Private Sub CreateRidge()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim beamTypes = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If
        Dim leftRafter = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickLeftRafter")), FamilyInstance)
        Dim rightRafter = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickRightRafter")), FamilyInstance)
        Dim leftSlope = SlopeOf(leftRafter), rightSlope = SlopeOf(rightRafter)
        If leftSlope.Uphill Is Nothing OrElse rightSlope.Uphill Is Nothing OrElse leftSlope.Uphill.DotProduct(rightSlope.Uphill) > -0.999999 Then
            Fail("Error_RidgePickRafters")
            Return
        End If
        ' Across the ridge, s runs from the left slope to the right one; the tops of the slopes meet at s, z.
        Dim u = leftSlope.Uphill
        Dim tanLeft = Math.Tan(leftSlope.Angle), tanRight = Math.Tan(rightSlope.Angle)
        Dim sLeft = leftSlope.Low.DotProduct(u), sRight = rightSlope.Low.DotProduct(u)
        Dim s = (rightSlope.Low.Z - leftSlope.Low.Z + sLeft * tanLeft + sRight * tanRight) / (tanLeft + tanRight)
        Dim z = leftSlope.Low.Z + (s - sLeft) * tanLeft
        If s <= sLeft OrElse s >= sRight Then
            Fail("Error_RidgePickRafters")
            Return
        End If
        Dim along = XYZ.BasisZ.CrossProduct(u)
        Dim leftRafters = RaftersOfSlope(leftRafter), rightRafters = RaftersOfSlope(rightRafter)
        Dim reach = leftRafters.Concat(rightRafters).Select(Function(r) TopLine(r).Origin.DotProduct(along)).ToList()
        Dim halfWidth = Math.Max(MyParameter.GetValue(leftRafter.Symbol, "b"), MyParameter.GetValue(rightRafter.Symbol, "b")) / 2

        Dim data As New Dictionary(Of String, Object) From {
            {"BeamType", ""}, {"isTop", False}, {"isTopExtension", False}, {"isTopCut", False}, {"isCentered", True}, {"z_offset", 0.0}, {"Ch_Top", 0.0},
            {"h_Cut_Left", 0.0}, {"h_Cut_Right", 0.0}}
        LoadLastValues("FormRidge", data)
        Dim current = If(beamTypes.Find(Function(t) t.ToString() = data("BeamType")), beamTypes(0))
        data("SourceRidgeDefined") = False
        data("SourceRidgeB") = 0.0
        data("SourceRidgeH") = 0.0
        data("SourceRidgeIsTop") = False
        data("SourceRidgeIsTopExtension") = False
        data("SourceRidgeIsTopCut") = False
        data("SourceRidgeIsCentered") = False
        data("SourceRidgeZOffset") = 0.0
        data("b") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(current.Symbol, "b"))
        data("h") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(current.Symbol, "h", "d"))
        data("b_Left") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(leftRafter.Symbol, "b"))
        data("h_Left") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(leftRafter.Symbol, "h", "d"))
        data("b_Right") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(rightRafter.Symbol, "b"))
        data("h_Right") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(rightRafter.Symbol, "h", "d"))
        data("Slope_Left") = GuiUnits.RadiansToDegrees(leftSlope.Angle)
        data("Slope_Right") = GuiUnits.RadiansToDegrees(rightSlope.Angle)
        ' No hip or valley beams meet the ridge's ends.
        For Each corner In {"CLE", "CRE", "CLS", "CRS"}
            data(corner & "_b") = 0.0
            data(corner & "_h") = 0.0
            data(corner & "_Slope") = 0.0
            data(corner & "_Angle_To_Ho") = 0.0
            data(corner & "_type") = ""
        Next
        For Each angle In {"Angle_TLS", "Angle_TRS", "Angle_TLE", "Angle_TRE"}
            data(angle) = 0.0
        Next

        Dim controlData As Dictionary(Of String, Object) = Nothing
        Dim form As FormRidge
        Do
            form = New FormRidge(data, controlData) With {.beamTypes = beamTypes, .CurrentBeamType = current}
            Dim answer = form.ShowDialog()
            current = TryCast(form.ComboBoxBeamTypeForInsert.SelectedItem, FamilySymbolExt)
            If answer = DialogResult.OK Then Exit Do
            form.Dispose()
            If answer <> DialogResult.Retry Then
                Result = Result.Cancelled
                Return
            End If
            controlData = form.control_data
            ' The ridge picked: its size, and where its top lies from where the slopes meet.
            Dim source = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickSourceRidge")), FamilyInstance)
            Dim top = TopLine(source)
            Dim middle = (top.GetEndPoint(0) + top.GetEndPoint(1)) / 2
            data("SourceRidgeDefined") = True
            data("SourceRidgeB") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(source.Symbol, "b"))
            data("SourceRidgeH") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(source.Symbol, "h", "d"))
            data("SourceRidgeZOffset") = GuiUnits.FeetToUserUnits(middle.Z - z)
            data("SourceRidgeIsCentered") = Math.Abs(middle.DotProduct(u) - s) < 0.001
        Loop
        data("BeamType") = current.ToString()
        data("isTop") = form.m_isTop
        data("isTopExtension") = form.m_isTopExtension
        data("isTopCut") = form.m_isTopCut
        data("isCentered") = form.m_isCentered
        data("z_offset") = form.m_z_offset
        data("Ch_Top") = form.m_Ch_Top
        data("h_Cut_Left") = form.m_h_Cut_Left
        data("h_Cut_Right") = form.m_h_Cut_Right
        SaveLastValues("FormRidge", data)

        Dim centre = s + If(form.m_isCentered, 0, GuiUnits.UserUnitsToFeet(form.m_Center_Line_Offset))
        Dim ridgeTop = z + If(form.m_isTop, 0, GuiUnits.UserUnitsToFeet(form.m_z_offset))
        Dim at = Function(x As Double) u * centre + along * x + XYZ.BasisZ * ridgeTop
        Using t As New Transaction(doc, action)
            t.Start()
            Dim ridgeType = GetBeamType(current.Symbol, GuiUnits.UserUnitsToFeet(form.m_b), GuiUnits.UserUnitsToFeet(form.m_h))
            CreateBeam(doc, Line.CreateBound(at(reach.Min() - halfWidth), at(reach.Max() + halfWidth)), ridgeType, doc.GetElement(leftRafter.LevelId), ZJustification.Top)
            If form.m_Update_Roof_Rafter_Systems Then
                ' Rafters beside a ridge between them end at its sides; rafters on a bearing ridge meet over it.
                Dim beside = form.m_isTop Or form.m_isTopExtension Or form.m_isTopCut
                For Each r In leftRafters
                    SetRafterUpperEnd(r, u, s - If(beside, GuiUnits.UserUnitsToFeet(form.m_End_Cut_Left), 0))
                Next
                For Each r In rightRafters
                    SetRafterUpperEnd(r, u, s + If(beside, GuiUnits.UserUnitsToFeet(form.m_End_Cut_Right), 0))
                Next
            End If
            t.Commit()
        End Using
        form.Dispose()
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' Moves the rafter's upper end along its axis to where its top reaches s across the ridge (s along u).
    ''' </summary>
    Private Shared Sub SetRafterUpperEnd(ByVal rafter As FamilyInstance, ByVal u As XYZ, ByVal s As Double)
        Dim location = CType(rafter.Location, LocationCurve)
        Dim axis = location.Curve
        Dim top = TopLine(rafter)
        Dim upper = If(axis.GetEndPoint(0).Z > axis.GetEndPoint(1).Z, 0, 1)
        Dim lower = axis.GetEndPoint(1 - upper)
        Dim direction = (axis.GetEndPoint(upper) - lower).Normalize()
        Dim length = (s - top.GetEndPoint(1 - upper).DotProduct(u)) / direction.DotProduct(u)
        Dim moved = lower + direction * length
        location.Curve = If(upper = 1, Line.CreateBound(lower, moved), Line.CreateBound(moved, lower))
    End Sub

End Class
End Namespace
