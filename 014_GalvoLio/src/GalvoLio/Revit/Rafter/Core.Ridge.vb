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
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        Dim beamTypes As List(Of FamilySymbolExt) = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If
        Dim leftRafter As FamilyInstance = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickLeftRafter")), FamilyInstance)
        Dim rightRafter As FamilyInstance = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickRightRafter")), FamilyInstance)
        Dim leftSlope As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double) = SlopeOf(leftRafter)
        Dim rightSlope As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double) = SlopeOf(rightRafter)
        If leftSlope.Uphill Is Nothing OrElse rightSlope.Uphill Is Nothing OrElse leftSlope.Uphill.DotProduct(rightSlope.Uphill) > -0.999999 Then
            Fail("Error_RidgePickRafters")
            Return
        End If
        ' Across the ridge, s runs from the left slope to the right one; the tops of the slopes meet at s, z.
        Dim u As XYZ = leftSlope.Uphill
        Dim tanLeft As Double = Math.Tan(leftSlope.Angle)
        Dim tanRight As Double = Math.Tan(rightSlope.Angle)
        Dim sLeft As Double = leftSlope.Low.DotProduct(u)
        Dim sRight As Double = rightSlope.Low.DotProduct(u)
        Dim s As Double = (rightSlope.Low.Z - leftSlope.Low.Z + sLeft * tanLeft + sRight * tanRight) / (tanLeft + tanRight)
        Dim z As Double = leftSlope.Low.Z + (s - sLeft) * tanLeft
        If s <= sLeft OrElse s >= sRight Then
            Fail("Error_RidgePickRafters")
            Return
        End If
        Dim along As XYZ = XYZ.BasisZ.CrossProduct(u)
        Dim leftRafters As List(Of FamilyInstance) = RaftersOfSlope(leftRafter)
        Dim rightRafters As List(Of FamilyInstance) = RaftersOfSlope(rightRafter)
        ' How far the rafters of both slopes reach along the ridge.
        Dim reachMin As Double = Double.MaxValue
        Dim reachMax As Double = Double.MinValue
        For Each oRafter As FamilyInstance In leftRafters.Concat(rightRafters)
            reachMin = Math.Min(reachMin, TopLine(oRafter).Origin.DotProduct(along))
            reachMax = Math.Max(reachMax, TopLine(oRafter).Origin.DotProduct(along))
        Next
        Dim halfWidth As Double = Math.Max(MyParameter.GetValue(leftRafter.Symbol, "b"), MyParameter.GetValue(rightRafter.Symbol, "b")) / 2

        Dim data As New Dictionary(Of String, Object) From {
            {"BeamType", ""}, {"isTop", False}, {"isTopExtension", False}, {"isTopCut", False}, {"isCentered", True}, {"z_offset", 0.0}, {"Ch_Top", 0.0},
            {"h_Cut_Left", 0.0}, {"h_Cut_Right", 0.0}}
        LoadLastValues("FormRidge", data)
        Dim current As FamilySymbolExt = FindBeamTypeByName(beamTypes, data("BeamType"))
        If current Is Nothing Then current = beamTypes(0)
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
        SetRidgeCorners(data, doc, u, s, z, along, (reachMin + reachMax) / 2)

        Dim controlData As Dictionary(Of String, Object) = Nothing
        Dim form As FormRidge
        Do
            form = New FormRidge(data, controlData) With {.beamTypes = beamTypes, .CurrentBeamType = current}
            Dim answer As DialogResult = form.ShowDialog()
            current = TryCast(form.ComboBoxBeamTypeForInsert.SelectedItem, FamilySymbolExt)
            If answer = DialogResult.OK Then Exit Do
            form.Dispose()
            If answer <> DialogResult.Retry Then
                Result = Result.Cancelled
                Return
            End If
            controlData = form.control_data
            ' The ridge picked: its size, and where its top lies from where the slopes meet.
            Dim source As FamilyInstance = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickSourceRidge")), FamilyInstance)
            Dim top As Line = TopLine(source)
            Dim middle As XYZ = (top.GetEndPoint(0) + top.GetEndPoint(1)) / 2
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

        Dim centre As Double = s
        If Not form.m_isCentered Then centre += GuiUnits.UserUnitsToFeet(form.m_Center_Line_Offset)
        Dim ridgeTop As Double = z
        If Not form.m_isTop Then ridgeTop += GuiUnits.UserUnitsToFeet(form.m_z_offset)
        ' The ridge runs past the outermost rafters by half their width.
        Dim ridgeStart As XYZ = u * centre + along * (reachMin - halfWidth) + XYZ.BasisZ * ridgeTop
        Dim ridgeEnd As XYZ = u * centre + along * (reachMax + halfWidth) + XYZ.BasisZ * ridgeTop
        Using t As New Transaction(doc, action)
            t.Start()
            Dim ridgeType As FamilySymbol = GetBeamType(current.Symbol, GuiUnits.UserUnitsToFeet(form.m_b), GuiUnits.UserUnitsToFeet(form.m_h))
            CreateBeam(doc, Line.CreateBound(ridgeStart, ridgeEnd), ridgeType, doc.GetElement(leftRafter.LevelId), ZJustification.Top)
            If form.m_Update_Roof_Rafter_Systems Then
                ' Rafters beside a ridge between them end at its sides; rafters on a bearing ridge meet over it.
                Dim beside As Boolean = form.m_isTop Or form.m_isTopExtension Or form.m_isTopCut
                Dim endLeft As Double = 0
                Dim endRight As Double = 0
                If beside Then
                    endLeft = GuiUnits.UserUnitsToFeet(form.m_End_Cut_Left)
                    endRight = GuiUnits.UserUnitsToFeet(form.m_End_Cut_Right)
                End If
                For Each r As FamilyInstance In leftRafters
                    SetRafterUpperEnd(r, u, s - endLeft)
                Next
                For Each r As FamilyInstance In rightRafters
                    SetRafterUpperEnd(r, u, s + endRight)
                Next
            End If
            t.Commit()
        End Using
        form.Dispose()
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' The hip and valley beams whose tops meet the ridge line (across it at s, at the height z), as FormRidge reads
    ''' them: C, the side (L left, R right) and the end (S start, E end; the start is the end before middle along the
    ''' ridge) name each one, with its size, slope and angle to the ridge (degrees) and its type. Angle_T with the
    ''' side and end is the angle between it and a level beam that the ridge's end meets across; 0 where there is none.
    ''' </summary>
    Private Shared Sub SetRidgeCorners(ByVal data As Dictionary(Of String, Object), ByVal doc As Document, ByVal u As XYZ, ByVal s As Double,
                                       ByVal z As Double, ByVal along As XYZ, ByVal middle As Double)
        For Each sCorner As String In {"LE", "RE", "LS", "RS"}
            data("C" & sCorner & "_b") = 0.0
            data("C" & sCorner & "_h") = 0.0
            data("C" & sCorner & "_Slope") = 0.0
            data("C" & sCorner & "_Angle_To_Ho") = 0.0
            data("C" & sCorner & "_type") = ""
            data("Angle_T" & sCorner) = 0.0
        Next

        Dim lstBeams As New List(Of FamilyInstance)
        For Each oBeam As FamilyInstance In New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).OfCategory(BuiltInCategory.OST_StructuralFraming)
            Dim oLocation As LocationCurve = TryCast(oBeam.Location, LocationCurve)
            If oLocation IsNot Nothing AndAlso TypeOf oLocation.Curve Is Line Then lstBeams.Add(oBeam)
        Next

        For Each oBeam As FamilyInstance In lstBeams
            Dim oSlope As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double) = SlopeOf(oBeam)
            ' Rafters run square to the ridge; a hip or valley runs across it at an angle.
            If oSlope.Uphill Is Nothing OrElse Math.Abs(oSlope.Uphill.DotProduct(along)) < 0.001 Then Continue For
            If Math.Abs(oSlope.High.DotProduct(u) - s) > 0.01 OrElse Math.Abs(oSlope.High.Z - z) > 0.05 Then Continue For

            Dim sSide As String = "R"
            If oSlope.Low.DotProduct(u) < s Then sSide = "L"
            Dim sEnd As String = "E"
            If oSlope.High.DotProduct(along) < middle Then sEnd = "S"
            ' A hip runs down out beyond the ridge's end, a valley back along the ridge.
            Dim bOutward As Boolean = (oSlope.Low.DotProduct(along) < oSlope.High.DotProduct(along)) = (sEnd = "S")
            Dim sKey As String = "C" & sSide & sEnd
            data(sKey & "_b") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(oBeam.Symbol, "b"))
            data(sKey & "_h") = GuiUnits.FeetToUserUnits(MyParameter.GetValue(oBeam.Symbol, "h", "d"))
            data(sKey & "_Slope") = GuiUnits.RadiansToDegrees(oSlope.Angle)
            data(sKey & "_Angle_To_Ho") = GuiUnits.RadiansToDegrees(Math.Acos(Math.Abs(oSlope.Uphill.DotProduct(along))))
            If bOutward Then
                data(sKey & "_type") = "Hip"
            Else
                data(sKey & "_type") = "Valley"
            End If

            For Each oOther As FamilyInstance In lstBeams
                Dim oTop As Line = TopLine(oOther)
                If Math.Abs(oTop.Direction.Z) < 0.000001 AndAlso Math.Abs(oTop.Direction.DotProduct(along)) < 0.999999 AndAlso oTop.Distance(oSlope.High) < 0.05 Then
                    data("Angle_T" & sSide & sEnd) = GuiUnits.RadiansToDegrees(Math.Acos(Math.Abs(oTop.Direction.DotProduct(oSlope.Uphill))))
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Moves the rafter's upper end along its axis to where its top reaches s across the ridge (s along u).
    ''' </summary>
    Private Shared Sub SetRafterUpperEnd(ByVal rafter As FamilyInstance, ByVal u As XYZ, ByVal s As Double)
        Dim location As LocationCurve = CType(rafter.Location, LocationCurve)
        Dim axis As Curve = location.Curve
        Dim top As Line = TopLine(rafter)
        Dim upper As Integer = 1
        If axis.GetEndPoint(0).Z > axis.GetEndPoint(1).Z Then upper = 0
        Dim lower As XYZ = axis.GetEndPoint(1 - upper)
        Dim direction As XYZ = (axis.GetEndPoint(upper) - lower).Normalize()
        Dim length As Double = (s - top.GetEndPoint(1 - upper).DotProduct(u)) / direction.DotProduct(u)
        Dim moved As XYZ = lower + direction * length
        If upper = 1 Then
            location.Curve = Line.CreateBound(lower, moved)
        Else
            location.Curve = Line.CreateBound(moved, lower)
        End If
    End Sub

End Class
End Namespace
