' Recomputes a ridge rafter's geometry on the form from the entered width, slopes and wall-plate
' heights, writes each derived value back into a text box, and returns whether everything passed
' CheckField. The beam-type combo box picks one of two paths. In the beam path (weaver, shoulder
' or single-sided), the point where the two rafter lines meet comes from slopes and heights alone.
' In the cut-driven path, the user's height cuts set that point, and four optional column stands
' are also sized. Both paths reduce to one horizontal offset of the meeting point from the centre,
' which is stored in m_Center_Line_Offset and then drives the end cuts, seat cuts and Z direction
' offset.
Imports Autodesk.Revit.DB
Imports Tallenex.Gui
Imports Ac.Infrastructure.Setting
Imports GalvoLio.Common
Imports GalvoLio.Repository
Imports GalvoLio.Revit.Rafter.Tools

Namespace GalvoLio.Revit.Rafter.Forms
    Partial Friend Class FormRidge
        Inherits Tallenex.Mui.Forms.MuiForm

        ''' <summary>
        ''' With onLoad True, a shoulder beam does not rebuild the Z offset from a typed top
        ''' extension. Both top extensions are instead derived from the Z offset already in its text
        ''' box. The result is True only if every CheckField call on the success path returned True.
        ''' </summary>
        Private Function Calculate(Optional onLoad As Boolean = False) _
        As Boolean

            ' Stays False for the two early returns taken when the basic inputs fail validation.
            Dim res As Boolean = False

            ' Runs before any field is read, so whatever it writes into the form's fields is seen
            ' by every step below.
            If Me.m_z_offset_priority_mode Then
                Me.ApplyHCutToZOffset(-1000, 1000)
            End If

            ' Режим розрахунку - якщо check box Centered вибрано "Питання 2. Центр мауерлата співпадає з центром ригеля"
            Dim mauer_on_center As Boolean = Me.RadioButtonCentered.Checked

            ' Запит типу опорного бруса
            Dim isWeaverBeam As Boolean = False
            Dim isShoulderBeam As Boolean = False
            Dim isSingleWeaverBeam As Boolean = False
            ' The index mapping differs by build kind. In metal builds only index 1 means shoulder
            ' beam. In timber builds 0, 2 and 3 mean weaver, shoulder and single weaver. Any other
            ' index leaves all three flags False and selects the cut-driven path.
            If Core.MetalRafterBuild Then
                isWeaverBeam = False
                isShoulderBeam = (Me.ComboBoxBeamType.SelectedIndex = 1)
                isSingleWeaverBeam = False
            Else
                isWeaverBeam = (Me.ComboBoxBeamType.SelectedIndex = 0)
                isShoulderBeam = (Me.ComboBoxBeamType.SelectedIndex = 2)
                isSingleWeaverBeam = (Me.ComboBoxBeamType.SelectedIndex = 3)
            End If

            ' Розрахунок бабки
            If isWeaverBeam Or isShoulderBeam Or isSingleWeaverBeam Then

                ' Plain And rather than AndAlso means every field is passed to CheckField even
                ' after one has failed.
                If Not (Me.CheckField(Me.TextBoxB, False, False) And
                    Me.CheckField(Me.TextBoxSlopeLeft, False, False) And
                    Me.CheckField(Me.TextBoxSlopeRight, False, False) And
                    Me.CheckField(Me.TextBoxHLeft, False, False) And
                    Me.CheckField(Me.TextBoxHRight, False, False)) Then

                    ' Derived outputs are reset to zero before returning, so no stale result from
                    ' an earlier valid input stays on the form.
                    Me.TextBoxCalcHLeft.Text = 0
                    Me.TextBoxCalcHRight.Text = 0
                    Me.TextBoxEndCutLeft.Text = 0
                    Me.TextBoxEndCutRight.Text = 0
                    Me.TextBoxZDirectionOffset.Text = 0

                    Me.CheckField(Me.TextBoxCalcHLeft, False, True)
                    Me.CheckField(Me.TextBoxCalcHRight, False, True)
                    Me.CheckField(Me.TextBoxEndCutLeft, False, True)
                    Me.CheckField(Me.TextBoxEndCutRight, False, True)
                    Me.CheckField(Me.TextBoxZDirectionOffset, False, True)

                    Return res

                End If

            Else

                ' Without a supporting beam, the overall height and the left and right height cuts
                ' are also required, because the meeting point is solved from them.
                If Not (Me.CheckField(Me.TextBoxB, False, False) And
                    Me.CheckField(Me.TextBoxH, False, False) And
                    Me.CheckField(Me.TextBoxSlopeLeft, False, False) And
                    Me.CheckField(Me.TextBoxSlopeRight, False, False) And
                    Me.CheckField(Me.TextBoxHLeft, False, False) And
                    Me.CheckField(Me.TextBoxHRight, False, False) And
                    Me.CheckField(Me.TextBoxHCutLeft, False, False) And
                    Me.CheckField(Me.TextBoxHCutRight, False, False)) Then

                    Me.TextBoxEndCutLeft.Text = 0
                    Me.TextBoxEndCutRight.Text = 0
                    Me.TextBoxEndCutCLS.Text = 0
                    Me.TextBoxEndCutCRS.Text = 0
                    Me.TextBoxHCutCLS.Text = 0
                    Me.TextBoxHCutCRS.Text = 0
                    Me.TextBoxEndCutCLE.Text = 0
                    Me.TextBoxEndCutCRE.Text = 0
                    Me.TextBoxHCutCLE.Text = 0
                    Me.TextBoxHCutCRE.Text = 0
                    Me.TextBoxZDirectionOffset.Text = 0

                    Me.CheckField(Me.TextBoxEndCutLeft, False, True)
                    Me.CheckField(Me.TextBoxEndCutRight, False, True)
                    Me.CheckField(Me.TextBoxEndCutCLS, False, True)
                    Me.CheckField(Me.TextBoxEndCutCRS, False, True)
                    Me.CheckField(Me.TextBoxHCutCLS, False, True)
                    Me.CheckField(Me.TextBoxHCutCRS, False, True)
                    Me.CheckField(Me.TextBoxEndCutCLE, False, True)
                    Me.CheckField(Me.TextBoxEndCutCRE, False, True)
                    Me.CheckField(Me.TextBoxHCutCLE, False, True)
                    Me.CheckField(Me.TextBoxHCutCRE, False, True)
                    Me.CheckField(Me.TextBoxZDirectionOffset, False, True)

                    ' The column stand inputs are still run through CheckField on this failure
                    ' path, although their results are discarded.
                    Me.CheckField(Me.TextBoxBCLE, False, False)
                    Me.CheckField(Me.TextBoxBCRE, False, False)
                    Me.CheckField(Me.TextBoxHCLE, False, False)
                    Me.CheckField(Me.TextBoxHCRE, False, False)
                    Me.CheckField(Me.TextBoxSlopeCLE, False, False)
                    Me.CheckField(Me.TextBoxSlopeCRE, False, False)
                    Me.CheckField(Me.TextBoxBCLS, False, False)
                    Me.CheckField(Me.TextBoxBCRS, False, False)
                    Me.CheckField(Me.TextBoxHCLS, False, False)
                    Me.CheckField(Me.TextBoxHCRS, False, False)
                    Me.CheckField(Me.TextBoxSlopeCLS, False, False)
                    Me.CheckField(Me.TextBoxSlopeCRS, False, False)
                    Return res

                End If

            End If

            ' From here on, res is only ever lowered by the checks that follow, never raised
            ' again.
            res = True

            Dim B As Double = CDbl(Me.TextBoxB.Text)
            ' Degrees are converted to radians because the System.Math trigonometric functions
            ' expect radians.
            Dim Slope_Left As Double = GuiUnits.DegreesToRadians(CDbl(Me.TextBoxSlopeLeft.Text))
            Dim Slope_Right As Double = GuiUnits.DegreesToRadians(CDbl(Me.TextBoxSlopeRight.Text))
            Dim Mauer_Height_Right As Double = CDbl(Me.TextBoxHRight.Text)
            Dim Mauer_Height_Left As Double = CDbl(Me.TextBoxHLeft.Text)

            ' If metalBuild bracket, set some parameters
            If isShoulderBeam Then

                ' Outside of loading, whichever top extension radio button is selected makes its
                ' typed value the driver of the shared Z offset.
                If Not onLoad Then
                    If Me.RadioButtonTopExtensionLeft.Checked Then

                        If Not Me.CheckField(Me.TextBoxTopExtensionLeft, False, False) Then
                            Me.TextBoxZDirectionOffset.Text = 0
                            Me.TextBoxTopExtensionRight.Text = 0
                            Me.CheckField(Me.TextBoxZDirectionOffset, False, True)
                            Me.CheckField(Me.TextBoxTopExtensionRight, False, True)
                            Return False
                        End If

                        Dim Top_Extension_Left As Double = CDbl(Me.TextBoxTopExtensionLeft.Text)
                        ' Example: B = 200, left slope 45°, left top extension 100 gives Z =
                        ' 100/0.7071 − 100·1 ≈ 41.42.
                        Dim Z_Offset As Double = Top_Extension_Left / System.Math.Cos(Slope_Left) - B / 2 * System.Math.Tan(Slope_Left)
                        Me.TextBoxZDirectionOffset.Text = Z_Offset

                        ' The newly written Z offset must itself pass validation before it is used
                        ' to derive the opposite extension.
                        res = res And Me.CheckField(Me.TextBoxZDirectionOffset, False, False)

                    ElseIf Me.RadioButtonTopExtensionRight.Checked Then

                        If Not Me.CheckField(Me.TextBoxTopExtensionRight, False, False) Then
                            Me.TextBoxZDirectionOffset.Text = 0
                            Me.TextBoxTopExtensionLeft.Text = 0
                            Me.CheckField(Me.TextBoxZDirectionOffset, False, True)
                            Me.CheckField(Me.TextBoxTopExtensionLeft, False, True)
                            Return False
                        End If

                        Dim Top_Extension_Right As Double = CDbl(Me.TextBoxTopExtensionRight.Text)
                        Dim Z_Offset As Double = Top_Extension_Right / System.Math.Cos(Slope_Right) - B / 2 * System.Math.Tan(Slope_Right)
                        Me.TextBoxZDirectionOffset.Text = Z_Offset

                        res = res And Me.CheckField(Me.TextBoxZDirectionOffset, False, False)

                    End If
                End If

                ' This is the inverse of the Z offset formula, applied to the opposite slope.
                ' Continuing the example with a right slope of 30°: (41.42 + 100·0.5774)·0.8660 ≈
                ' 85.87. On load, both this block and the next run from the stored Z offset.
                If Me.RadioButtonTopExtensionLeft.Checked Or onLoad Then
                    Dim Top_Extension_Right As Double = (CDbl(Me.TextBoxZDirectionOffset.Text) + B / 2 * System.Math.Tan(Slope_Right)) * System.Math.Cos(Slope_Right)
                    Me.TextBoxTopExtensionRight.Text = Top_Extension_Right

                    res = res And Me.CheckField(Me.TextBoxTopExtensionRight, False, False)

                End If
                ' This mirrors the previous block: a typed right extension produces the left one
                ' through the same shared Z offset.
                If Me.RadioButtonTopExtensionRight.Checked Or onLoad Then
                    Dim Top_Extension_Left As Double = (CDbl(Me.TextBoxZDirectionOffset.Text) + B / 2 * System.Math.Tan(Slope_Left)) * System.Math.Cos(Slope_Left)
                    Me.TextBoxTopExtensionLeft.Text = Top_Extension_Left

                    res = res And Me.CheckField(Me.TextBoxTopExtensionLeft, False, False)
                End If
            End If

            ' A one-sided weaver beam always uses a zero Z offset, overriding whatever the field
            ' held.
            If isSingleWeaverBeam Then
                ' One side weaver beam
                Me.TextBoxZDirectionOffset.Text = 0
                res = res And Me.CheckField(Me.TextBoxZDirectionOffset, False, False)
            End If

            ' 1. Бабка відсутня. Потрібно знайти відстань від центру у напрямку u2, центр опорного бруса співпадає з центром мауерлата
            Dim Distance_to_Center_v As Double = 0
            ' In the beam path these stay 0, so the seat cuts computed further down come out as 0
            ' there.
            Dim HCutLeft_temp As Double = 0
            Dim HCutRight_temp As Double = 0

            If (isWeaverBeam Or isShoulderBeam Or isSingleWeaverBeam) Then

                ' When not centred, x is where the left rafter line (x·tan SL + HL/cos SL) meets
                ' the right one ((B−x)·tan SR + HR/cos SR). Equal slopes and heights give x = B/2.
                ' Example: B = 1000, both slopes 45°, HL = 0, HR = 100 gives x = (1000 + 141.42)/2
                ' ≈ 570.71.
                Dim Distance_to_Center_v_Left As Double = CDbl(IIf(mauer_on_center, B / 2, ((B * System.Math.Tan(Slope_Right) + Mauer_Height_Right / System.Math.Cos(Slope_Right) - Mauer_Height_Left / System.Math.Cos(Slope_Left)) / (System.Math.Tan(Slope_Right) + System.Math.Tan(Slope_Left)))))
                ' Sign convention shared by both paths: a positive offset means the meeting point
                ' lies left of centre. The example above gives 500 − 570.71 = −70.71.
                Distance_to_Center_v = B / 2 - Distance_to_Center_v_Left

                ' Дві додаткові чверті перемичкі у випадку якщо обрано параметр isShoulderBeam
                Dim HCutLeft_temp_1 As Double = Distance_to_Center_v_Left * System.Math.Tan(Slope_Left) + Mauer_Height_Left / System.Math.Cos(Slope_Left)
                ' These are the heights of the left and right lines at x. They are equal when x
                ' comes from the meeting-point formula, but can differ when the centred mode
                ' forces x = B/2.
                Dim HCutRight_temp_1 As Double = (B - Distance_to_Center_v_Left) * System.Math.Tan(Slope_Right) + Mauer_Height_Right / System.Math.Cos(Slope_Right)
                If (isShoulderBeam) Then
                    ' A shoulder beam raises both heights by the same Z offset set above.
                    HCutLeft_temp_1 += CDbl(Me.TextBoxZDirectionOffset.Text)
                    HCutRight_temp_1 += CDbl(Me.TextBoxZDirectionOffset.Text)
                End If

                Me.TextBoxCalcHLeft.Text = HCutLeft_temp_1
                Me.TextBoxCalcHRight.Text = HCutRight_temp_1

                ' These are written as calculated results, hence the third argument True, and they
                ' do not affect res.
                Me.CheckField(Me.TextBoxCalcHLeft, False, True)
                Me.CheckField(Me.TextBoxCalcHRight, False, True)

            Else

                ' 2. Бабка присутня. Знаходимо відстань від нового центру до основного центру 
                ' Відбувається задавання грані r 
                HCutLeft_temp = CDbl(Me.TextBoxHCutLeft.Text)
                HCutRight_temp = CDbl(Me.TextBoxHCutRight.Text)

                ' Solves the meeting point of the two rafter lines after each is lowered by its
                ' height cut (HCut/cos slope). It is measured from the right edge and then reduced
                ' by B/2. The result equals B/2 minus the distance from the left edge, matching
                ' the beam path's sign convention.
                Distance_to_Center_v = (Mauer_Height_Left / System.Math.Cos(Slope_Left) - HCutLeft_temp / System.Math.Cos(Slope_Left) - Mauer_Height_Right / System.Math.Cos(Slope_Right) + HCutRight_temp / System.Math.Cos(Slope_Right) + B * System.Math.Tan(Slope_Left)) / (System.Math.Tan(Slope_Right) + System.Math.Tan(Slope_Left)) - B / 2

            End If

            ' The offset is kept on the form so other members can use the same meeting point after
            ' this method returns.
            Me.m_Center_Line_Offset = Distance_to_Center_v

            ' The end cuts are the horizontal distances from each edge to the meeting point. With
            ' the −70.71 example they are 570.71 and 429.29. In centred mode both are B/2 whatever
            ' the offset.
            Dim EndCutLeft As Double = CDbl(IIf(mauer_on_center, B / 2, B / 2 - Distance_to_Center_v))
            Dim EndCutRight As Double = CDbl(IIf(mauer_on_center, B / 2, B / 2 + Distance_to_Center_v))

            Me.TextBoxEndCutLeft.Text = EndCutLeft
            Me.TextBoxEndCutRight.Text = EndCutRight

            ' An end cut that fails validation is traced back to the width, so B is highlighted
            ' and the result marked invalid.
            If Not (Me.CheckField(Me.TextBoxEndCutLeft, False, False)) Then
                Me.TextBoxB.BackColor = System.Drawing.Color.Yellow
                res = False
            End If

            If Not (Me.CheckField(Me.TextBoxEndCutRight, False, False)) Then
                Me.TextBoxB.BackColor = System.Drawing.Color.Yellow
                res = False
            End If

            ' Додавання поля з розрахунковим значенням HCutLeft до таблиці
            Dim seat_cut_left As Double = HCutLeft_temp / System.Math.Sin(Slope_Left)
            ' Seat cut length is the height cut divided by the sine of the slope. It is zero in
            ' the beam path because the cut temporaries remain 0 there.
            Dim seat_cut_right As Double = HCutRight_temp / System.Math.Sin(Slope_Right)

            Me.TextBoxSeatCutLeft.Text = seat_cut_left
            Me.TextBoxSeatCutRight.Text = seat_cut_right

            res = res And Me.CheckField(Me.TextBoxSeatCutLeft, False, False)
            res = res And Me.CheckField(Me.TextBoxSeatCutRight, False, False)

            ' Hcut offset and Z_offset

            If Not isWeaverBeam And Not isShoulderBeam And Not isSingleWeaverBeam Then
                ' Finding start and end points of rafter 
                Dim calc_H_cut_left As Double = Mauer_Height_Left / System.Math.Cos(Slope_Left) - HCutLeft_temp / System.Math.Cos(Slope_Left) + EndCutLeft * System.Math.Tan(Slope_Left)
                ' These are the heights of the cut-lowered left and right lines at their end-cut
                ' positions. When not centred they meet at one point and agree; in centred mode
                ' they can differ.
                Dim calc_H_cut_right As Double = Mauer_Height_Right / System.Math.Cos(Slope_Right) - HCutRight_temp / System.Math.Cos(Slope_Right) + EndCutRight * System.Math.Tan(Slope_Right)

                ' The higher side's cut is recomputed so its line drops to the lower side's
                ' height; otherwise the entered cut is kept. Example, centred: B = 1000, slopes
                ' 45°, H = 100 both sides, cuts 50 and 80 give heights 570.71 and 528.28. The left
                ' cut becomes (141.42 + 500 − 528.28)·0.7071 ≈ 80.
                Dim hcut_right As Double = CDbl(IIf((calc_H_cut_right > calc_H_cut_left),
                                                    (IIf(isWeaverBeam, 0, Mauer_Height_Right / System.Math.Cos(Slope_Right) + EndCutRight * System.Math.Tan(Slope_Right)) - calc_H_cut_left) * System.Math.Cos(Slope_Right),
                                                    HCutRight_temp))
                Dim hcut_left As Double = CDbl(IIf((calc_H_cut_left > calc_H_cut_right),
                                                   (IIf(isWeaverBeam, 0, Mauer_Height_Left / System.Math.Cos(Slope_Left) + EndCutLeft * System.Math.Tan(Slope_Left)) - calc_H_cut_right) * System.Math.Cos(Slope_Left),
                                                   HCutLeft_temp))

                ' The Z offset is the negated lower of the two meeting heights, so the lower line
                ' ends at zero.
                Me.TextBoxZDirectionOffset.Text = -System.Math.Min(calc_H_cut_left, calc_H_cut_right)

                res = res And Me.CheckField(Me.TextBoxZDirectionOffset, False, False)

                ' Outside centred mode, meeting heights that differ by more than 0.001 mark the
                ' cut inputs and the Z offset as inconsistent.
                If (Not mauer_on_center And (System.Math.Abs(calc_H_cut_left - calc_H_cut_right) > 0.001)) Then
                    Me.TextBoxZDirectionOffset.BackColor = System.Drawing.Color.Red
                    Me.TextBoxHCutLeft.BackColor = System.Drawing.Color.Yellow
                    Me.TextBoxHCutRight.BackColor = System.Drawing.Color.Yellow
                    res = False
                End If

                ' These adjusted cuts, not the raw inputs, are what the column stands use in
                ' centred mode.
                Me.TextBoxHCutCL.Text = hcut_left
                Me.TextBoxHCutCR.Text = hcut_right

                res = res And Me.CheckField(Me.TextBoxHCutCL, False, False)
                res = res And Me.CheckField(Me.TextBoxHCutCR, False, False)

                ' Column stands Left S
                If Not (Me.CheckField(Me.TextBoxBCLS, False, False) And Me.CheckField(Me.TextBoxHCLS, False, False) And Me.CheckField(Me.TextBoxSlopeCLS, False, False)) Then

                    Me.TextBoxEndCutCLS.Text = 0
                    Me.TextBoxHCutCLS.Text = 0
                    Me.TextBoxSeatCutCLS.Text = 0

                    Me.CheckField(Me.TextBoxEndCutCLS, False, True)
                    Me.CheckField(Me.TextBoxHCutCLS, False, True)
                    Me.CheckField(Me.TextBoxSeatCutCLS, False, True)
                    ' A stand with incomplete inputs only fails the whole calculation when a stand
                    ' type has been chosen for it; an unassigned stand is simply zeroed.
                    If (Me.m_CLS_type <> "") Then res = False

                Else

                    ' The stand's angle to the rafter and the top-seat angle come from form
                    ' fields, not text boxes, and are stored in degrees.
                    Dim CLS_Angle As Double = GuiUnits.DegreesToRadians(Me.m_CLS_Angle_To_Ho)
                    Dim B_CLS As Double = CDbl(Me.TextBoxBCLS.Text)
                    Dim H_CLS As Double = CDbl(Me.TextBoxHCLS.Text)
                    Dim SlOpEr_CLS As Double = GuiUnits.DegreesToRadians(CDbl(Me.TextBoxSlopeCLS.Text))
                    Dim H_CutLS As Double = 0

                    Dim Angle_TopLeftSeat As Double = GuiUnits.DegreesToRadians(Me.m_Angle_TLS)

                    ' The result is (horizontal reach − vertical drop / tan(stand slope)) ·
                    ' sin(stand slope). The reach is the end cut plus an offset times cos(angle),
                    ' all divided by sin(angle). The offset is half the stand width unless the
                    ' top-seat angle is positive. The drop is the rafter height at the end cut,
                    ' less its cut, less H/cos(stand slope). IIf evaluates both arms every time.
                    H_CutLS = ((1 / System.Math.Sin(CLS_Angle)) * (EndCutLeft + IIf(Angle_TopLeftSeat > 0, EndCutLeft / Math.Cos((System.Math.PI / 2) - CLS_Angle + (CLS_Angle - Angle_TopLeftSeat) / 2) * Math.Sin((CLS_Angle - Angle_TopLeftSeat) / 2), B_CLS / 2) * System.Math.Cos(CLS_Angle)) - ((1 / System.Math.Cos(Slope_Left)) * (Mauer_Height_Left + EndCutLeft * System.Math.Sin(Slope_Left) - IIf(mauer_on_center, hcut_left, HCutLeft_temp)) - H_CLS / System.Math.Cos(SlOpEr_CLS)) / System.Math.Tan(SlOpEr_CLS)) * System.Math.Sin(SlOpEr_CLS)

                    Me.TextBoxHCutCLS.Text = H_CutLS
                    Me.TextBoxEndCutCLS.Text = EndCutLeft
                    ' The stand's seat cut is its height cut over the sine of its own slope, and
                    ' its end cut is copied from the left rafter end cut.
                    Me.TextBoxSeatCutCLS.Text = H_CutLS / System.Math.Sin(SlOpEr_CLS)
                    res = res And Me.CheckField(Me.TextBoxEndCutCLS, False, False)
                    res = res And Me.CheckField(Me.TextBoxHCutCLS, False, False)
                    res = res And Me.CheckField(Me.TextBoxSeatCutCLS, False, False)

                End If

                ' Column stands Right S

                If Not (Me.CheckField(Me.TextBoxBCRS, False, False) And Me.CheckField(Me.TextBoxHCRS, False, False) And Me.CheckField(Me.TextBoxSlopeCRS, False, False)) Then

                    Me.TextBoxEndCutCRS.Text = 0
                    Me.TextBoxHCutCRS.Text = 0
                    Me.TextBoxSeatCutCRS.Text = 0

                    Me.CheckField(Me.TextBoxEndCutCRS, False, True)
                    Me.CheckField(Me.TextBoxHCutCRS, False, True)
                    Me.CheckField(Me.TextBoxSeatCutCRS, False, True)
                    ' Same rule as the left-start stand: an assigned type with bad inputs
                    ' invalidates the result.
                    If (Me.m_CRS_type <> "") Then res = False

                Else

                    Dim CRS_Angle As Double = GuiUnits.DegreesToRadians(Me.m_CRS_Angle_To_Ho)
                    Dim B_CRS As Double = CDbl(Me.TextBoxBCRS.Text)
                    Dim H_CRS As Double = CDbl(Me.TextBoxHCRS.Text)
                    Dim SlOpEr_CRS As Double = GuiUnits.DegreesToRadians(CDbl(Me.TextBoxSlopeCRS.Text))
                    Dim H_CutRS As Double = 0

                    Dim Angle_TopRightSeat As Double = GuiUnits.DegreesToRadians(Me.m_Angle_TRS)

                    ' This is the left-start stand formula applied to the right side, using the
                    ' right end cut, the right slope and height, and the right adjusted cut in
                    ' centred mode.
                    H_CutRS = ((1 / System.Math.Sin(CRS_Angle)) * (EndCutRight + IIf(Angle_TopRightSeat > 0, EndCutRight / Math.Cos((System.Math.PI / 2) - CRS_Angle + (CRS_Angle - Angle_TopRightSeat) / 2) * Math.Sin((CRS_Angle - Angle_TopRightSeat) / 2), B_CRS / 2) * System.Math.Cos(CRS_Angle)) - ((1 / System.Math.Cos(Slope_Right)) * (Mauer_Height_Right + EndCutRight * System.Math.Sin(Slope_Right) - IIf(mauer_on_center, hcut_right, HCutRight_temp)) - H_CRS / System.Math.Cos(SlOpEr_CRS)) / System.Math.Tan(SlOpEr_CRS)) * System.Math.Sin(SlOpEr_CRS)

                    Me.TextBoxHCutCRS.Text = H_CutRS
                    Me.TextBoxEndCutCRS.Text = EndCutRight
                    Me.TextBoxSeatCutCRS.Text = H_CutRS / System.Math.Sin(SlOpEr_CRS)
                    res = res And Me.CheckField(Me.TextBoxEndCutCRS, False, False)
                    res = res And Me.CheckField(Me.TextBoxHCutCRS, False, False)
                    res = res And Me.CheckField(Me.TextBoxSeatCutCRS, False, False)

                End If

                ' Column stands Left E

                If Not (Me.CheckField(Me.TextBoxBCLE, False, False) And Me.CheckField(Me.TextBoxHCLE, False, False) And Me.CheckField(Me.TextBoxSlopeCLE, False, False)) Then

                    Me.TextBoxEndCutCLE.Text = 0
                    Me.TextBoxHCutCLE.Text = 0
                    Me.TextBoxSeatCutCLE.Text = 0

                    Me.CheckField(Me.TextBoxEndCutCLE, False, True)
                    Me.CheckField(Me.TextBoxHCutCLE, False, True)
                    Me.CheckField(Me.TextBoxSeatCutCLE, False, True)
                    ' Same rule as the left-start stand: an assigned type with bad inputs
                    ' invalidates the result.
                    If (Me.m_CLE_type <> "") Then res = False

                Else

                    Dim CLE_Angle As Double = GuiUnits.DegreesToRadians(Me.m_CLE_Angle_To_Ho)
                    Dim B_CLE As Double = CDbl(Me.TextBoxBCLE.Text)
                    Dim H_CLE As Double = CDbl(Me.TextBoxHCLE.Text)
                    Dim SlOpEr_CLE As Double = GuiUnits.DegreesToRadians(CDbl(Me.TextBoxSlopeCLE.Text))
                    Dim H_CutLE As Double = 0

                    Dim Angle_TopLeftEnd As Double = GuiUnits.DegreesToRadians(Me.m_Angle_TLE)

                    ' This is the left-start stand formula with this stand's own width, height,
                    ' slope, angle to the rafter and top-end angle.
                    H_CutLE = ((1 / System.Math.Sin(CLE_Angle)) * (EndCutLeft + IIf(Angle_TopLeftEnd > 0, EndCutLeft / Math.Cos((System.Math.PI / 2) - CLE_Angle + (CLE_Angle - Angle_TopLeftEnd) / 2) * Math.Sin((CLE_Angle - Angle_TopLeftEnd) / 2), B_CLE / 2) * System.Math.Cos(CLE_Angle)) - ((1 / System.Math.Cos(Slope_Left)) * (Mauer_Height_Left + EndCutLeft * System.Math.Sin(Slope_Left) - IIf(mauer_on_center, hcut_left, HCutLeft_temp)) - H_CLE / System.Math.Cos(SlOpEr_CLE)) / System.Math.Tan(SlOpEr_CLE)) * System.Math.Sin(SlOpEr_CLE)

                    Me.TextBoxHCutCLE.Text = H_CutLE
                    Me.TextBoxEndCutCLE.Text = EndCutLeft
                    Me.TextBoxSeatCutCLE.Text = H_CutLE / System.Math.Sin(SlOpEr_CLE)
                    res = res And Me.CheckField(Me.TextBoxEndCutCLE, False, False)
                    res = res And Me.CheckField(Me.TextBoxHCutCLE, False, False)
                    res = res And Me.CheckField(Me.TextBoxSeatCutCLE, False, False)

                End If

                ' Column stands Right E

                If Not (Me.CheckField(Me.TextBoxBCRE, False, False) And Me.CheckField(Me.TextBoxHCRE, False, False) And Me.CheckField(Me.TextBoxSlopeCRE, False, False)) Then

                    Me.TextBoxEndCutCRE.Text = 0
                    Me.TextBoxHCutCRE.Text = 0
                    Me.TextBoxSeatCutCRE.Text = 0

                    Me.CheckField(Me.TextBoxEndCutCRE, False, True)
                    Me.CheckField(Me.TextBoxHCutCRE, False, True)
                    Me.CheckField(Me.TextBoxSeatCutCRE, False, True)
                    ' Same rule as the left-start stand: an assigned type with bad inputs
                    ' invalidates the result.
                    If (Me.m_CRE_type <> "") Then res = False

                Else

                    Dim CRE_Angle As Double = GuiUnits.DegreesToRadians(Me.m_CRE_Angle_To_Ho)
                    Dim B_CRE As Double = CDbl(Me.TextBoxBCRE.Text)
                    Dim H_CRE As Double = CDbl(Me.TextBoxHCRE.Text)
                    Dim SlOpEr_CRE As Double = GuiUnits.DegreesToRadians(CDbl(Me.TextBoxSlopeCRE.Text))
                    Dim H_CutRE As Double = 0

                    Dim Angle_TopRightEnd As Double = GuiUnits.DegreesToRadians(Me.m_Angle_TRE)

                    ' This is the right-start stand formula with this stand's own width, height,
                    ' slope, angle to the rafter and top-end angle.
                    H_CutRE = ((1 / System.Math.Sin(CRE_Angle)) * (EndCutRight + IIf(Angle_TopRightEnd > 0, EndCutRight / Math.Cos((System.Math.PI / 2) - CRE_Angle + (CRE_Angle - Angle_TopRightEnd) / 2) * Math.Sin((CRE_Angle - Angle_TopRightEnd) / 2), B_CRE / 2) * System.Math.Cos(CRE_Angle)) - ((1 / System.Math.Cos(Slope_Right)) * (Mauer_Height_Right + EndCutRight * System.Math.Sin(Slope_Right) - IIf(mauer_on_center, hcut_right, HCutRight_temp)) - H_CRE / System.Math.Cos(SlOpEr_CRE)) / System.Math.Tan(SlOpEr_CRE)) * System.Math.Sin(SlOpEr_CRE)

                    Me.TextBoxHCutCRE.Text = H_CutRE
                    Me.TextBoxEndCutCRE.Text = EndCutRight
                    Me.TextBoxSeatCutCRE.Text = H_CutRE / System.Math.Sin(SlOpEr_CRE)

                    res = res And Me.CheckField(Me.TextBoxEndCutCRE, False, False)
                    res = res And Me.CheckField(Me.TextBoxHCutCRE, False, False)
                    res = res And Me.CheckField(Me.TextBoxSeatCutCRE, False, False)

                End If

            End If

            ' Reaching here means the inputs were readable. res is False if any derived value
            ' failed its check along the way.
            Return res

        End Function

    End Class
End Namespace
