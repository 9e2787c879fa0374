' Sets up the ridge dialog when it loads and validates its numeric text boxes against per-field
' ranges. The Load handler runs in a fixed order: it picks the beam type entry and the image list,
' then writes the stored values into the fields. Saved control state is applied next, then any
' selected source ridge, which overrides both. After the fields are checked, it optionally solves
' the h cut by bisection in ApplyHCutToZOffset, then refreshes the form. CheckField picks a range
' from the text box's Name, with a value for each unit system, and returns the result of
' MyGUI.CheckNumber.
Imports System.Windows.Forms
Imports Tallenex.Gui
Imports Tallenex.Gui.Forms
Imports Tallenex.Mui
Imports Tallenex.Mui.Forms
Imports Tallenex.Revit.Libs
Imports Tallenex.Revit.Libs.Components
Imports Tallenex.Revit.Libs.Elements
Imports GalvoLio.Revit.MenuBuilder
Imports GalvoLio.Utilities
Imports GalvoLio.Revit.Extentions
Imports GalvoLio.ElementUtils.StorageClasses
Namespace GalvoLio.Revit.Rafter.Forms
Partial Friend Class FormRidge
    Inherits MuiForm

    Private Sub DialogRidgeConfig_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load

        ' _proceed is set before DataSource is assigned, because that assignment can raise
        ' selection events, and it is set True afterwards. The selection handler is then called
        ' directly with Nothing arguments, so it runs for the chosen item: the stored
        ' CurrentBeamType if there is one, otherwise the first entry.
        If Not CollectionUtils.IsNullOrEmpty(beamTypes) Then
            _proceed = (CurrentBeamType Is Nothing)
            ComboBoxBeamTypeForInsert.DataSource = beamTypes
            _proceed = True
            If Not CurrentBeamType Is Nothing Then
                ComboBoxBeamTypeForInsert.SelectedItem = CurrentBeamType
                ComboBoxBeamTypeForInsert_SelectedIndexChanged(Nothing, Nothing)
            Else
                ComboBoxBeamTypeForInsert.SelectedIndex = 0
                ComboBoxBeamTypeForInsert_SelectedIndexChanged(Nothing, Nothing)
            End If
        End If

        ' Or evaluates both comparisons. Any positive start angle, left or right, switches the
        ' start group box to its "Middle" variant; the end group box below follows the same rule.
        If m_Angle_TLS > 0 Or m_Angle_TRS > 0 Then
            GroupBoxStartHipValleyBeams.MuiVariant = "Middle"
        End If

        If m_Angle_TLE > 0 Or m_Angle_TRE > 0 Then
            GroupBoxEndHipValleyBeams.MuiVariant = "Middle"
        End If

        LabelStartLeftHipValley.MuiVariant = m_CLS_type

        LabelStartRightHipValley.MuiVariant = m_CRS_type

        LabelEndLeftHipValley.MuiVariant = m_CLE_type

        LabelEndRightHipValley.MuiVariant = m_CRE_type

        ' The removals run in sequence, so the second index refers to the shortened list. For
        ' [A,B,C,D], RemoveAt(0) gives [B,C,D] and RemoveAt(2) gives [B,C], which drops the
        ' original first and fourth images. The combo indexes below depend on this two-entry
        ' layout.
        If Core.MetalRafterBuild Then
            ImageListBeamTypeCentered.Images.RemoveAt(0)
            ImageListBeamTypeOffseted.Images.RemoveAt(0)
            ImageListBeamTypeCentered.Images.RemoveAt(2)
            ImageListBeamTypeOffseted.Images.RemoveAt(2)
        End If

        ' The image list must be assigned before GuiInit runs on the combo box. The radio button
        ' mirrors the same centred/offset flag.
        If m_isCentered Then
            ComboBoxBeamType.GuiImageList = ImageListBeamTypeCentered
            RadioButtonCentered.Checked = True
        Else
            ComboBoxBeamType.GuiImageList = ImageListBeamTypeOffseted
            RadioButtonOffseted.Checked = True
        End If

        ComboBoxBeamType.GuiInit()
        ' In a metal build there are only two entries: 0 is the plain entry and 1 is the top
        ' extension. Otherwise there are four: 0 top, 1 default, 2 top extension and 3 top cut.
        ' Top takes priority over top extension, then top cut. For example, m_isTop False,
        ' m_isTopExtension False and m_isTopCut True gives index 3.
        If Core.MetalRafterBuild Then
            If m_isTopExtension Then
                ComboBoxBeamType.SelectedIndex = 1
            Else
                ComboBoxBeamType.SelectedIndex = 0
            End If
        Else
            If m_isTop Then
                ComboBoxBeamType.SelectedIndex = 0
            Else
                If m_isTopExtension Then
                    ComboBoxBeamType.SelectedIndex = 2
                Else
                    If m_isTopCut Then
                        ComboBoxBeamType.SelectedIndex = 3
                    Else
                        ComboBoxBeamType.SelectedIndex = 1
                    End If
                End If
            End If
        End If

        ' The top cut and h cut fields are checked right away. The slope, B and H checks wait
        ' until after deserialization and the source ridge block, so they validate the final text.
        TextBoxTopCut.Text = m_Ch_Top
        CheckField(TextBoxTopCut)

        TextBoxHCutLeft.Text = m_h_Cut_Left
        TextBoxHCutRight.Text = m_h_Cut_Right
        CheckField(TextBoxHCutLeft)
        CheckField(TextBoxHCutRight)

        TextBoxSlopeLeft.Text = m_Slope_Left
        TextBoxSlopeRight.Text = m_Slope_Right

        TextBoxSlopeCLE.Text = m_CLE_Slope
        TextBoxSlopeCRE.Text = m_CRE_Slope
        TextBoxSlopeCLS.Text = m_CLS_Slope
        TextBoxSlopeCRS.Text = m_CRS_Slope

        ' Saved control state is applied after the defaults above, so it replaces them. It is
        ' applied before the source ridge block, so a selected ridge still wins.
        If Not control_data Is Nothing Then
            MyGUI.ControlsDeSerialize(Me, control_data)
        End If

        ' The same index mapping as above is repeated with the source ridge's flags, which
        ' overrides both the stored flags and any deserialized selection.
        If m_SourceRidgeDefined Then
            If Core.MetalRafterBuild Then
                If m_SourceRidgeIsTopExtension Then
                    ComboBoxBeamType.SelectedIndex = 1
                Else
                    ComboBoxBeamType.SelectedIndex = 0
                End If
            Else
                If m_SourceRidgeIsTop Then
                    ComboBoxBeamType.SelectedIndex = 0
                Else
                    If m_SourceRidgeIsTopExtension Then
                        ComboBoxBeamType.SelectedIndex = 2
                    Else
                        If m_SourceRidgeIsTopCut Then
                            ComboBoxBeamType.SelectedIndex = 3
                        Else
                            ComboBoxBeamType.SelectedIndex = 1
                        End If
                    End If
                End If
            End If

            ' Only top, top extension and top cut source ridges carry their own centred/offset
            ' setting. Any other source ridge forces the offset option.
            If m_SourceRidgeIsTop Or m_SourceRidgeIsTopExtension Or m_SourceRidgeIsTopCut Then
                RadioButtonCentered.Checked = m_SourceRidgeIsCentered
                RadioButtonOffseted.Checked = Not m_SourceRidgeIsCentered
            Else
                RadioButtonOffseted.Checked = True
            End If

            ' For a source ridge that is neither top nor top cut, including a top extension, its z
            ' offset is copied in and priority mode is turned on. In that mode the h cut is
            ' derived from the offset rather than entered.
            If Not (m_SourceRidgeIsTop Or m_SourceRidgeIsTopCut) Then
                m_z_offset = m_SourceRidgeZOffset
                m_z_offset_priority_mode = True
            End If

            TextBoxB.Text = m_SourceRidgeB
            TextBoxH.Text = m_SourceRidgeH

            LabelSourceRidgeSelected.MuiVariant = "Selected"
            ' Each label argument is formatted with the length rounding digits from
            ' GuiUnits.RoundLength, the same precision that CheckField uses.
            LabelSourceRidgeDimensions.MuiArg0 = MyGUI.Format(m_SourceRidgeB, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            LabelSourceRidgeDimensions.MuiArg1 = MyGUI.Format(m_SourceRidgeH, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            LabelSourceRidgeOffset.MuiArg0 = MyGUI.Format(m_SourceRidgeZOffset, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            LabelSourceRidgeDimensions.Visible = True
            LabelSourceRidgeOffset.Visible = True
        Else
            LabelSourceRidgeSelected.MuiVariant = "NotSelected"
            LabelSourceRidgeDimensions.Visible = False
            LabelSourceRidgeOffset.Visible = False
        End If

        ' These checks run after every source of text has been applied, so they validate what the
        ' user will actually see.
        CheckField(TextBoxB)
        CheckField(TextBoxH)
        CheckField(TextBoxSlopeLeft)
        CheckField(TextBoxSlopeRight)
        CheckField(TextBoxSlopeCLE)
        CheckField(TextBoxSlopeCRE)
        CheckField(TextBoxSlopeCLS)
        CheckField(TextBoxSlopeCRS)

        ' The offset text is written here, after the source ridge block may have replaced
        ' m_z_offset.
        TextBoxZDirectionOffset.Text = m_z_offset
        ' Priority mode locks the inputs that would change the offset geometry: the beam type, the
        ' centred option and the left h cut. The lock picture is shown, and the h cut label reads
        ' "Calculated" whether or not the solve succeeds.
        If m_z_offset_priority_mode Then
            ComboBoxBeamType.Enabled = False
            RadioButtonCentered.Enabled = False
            MyGUI.ReadOnlyField(TextBoxHCutLeft, True)
            PictureBoxZOffsetLock.Visible = True
            ' For a top-extension source ridge, the bisection is skipped and the h cut fields keep
            ' their current text.
            If m_SourceRidgeIsTopExtension = False Then
                ' The search range is -100 mm to 1000 ft, both converted to user units.
                If ApplyHCutToZOffset(GuiUnits.MillimetersToUserUnits(-100, MyUnitSystem.Undefined), GuiUnits.FeetToUserUnits(1000, MyUnitSystem.Undefined)) Then
                    ' A True result means both h cut boxes already hold the solved value. A False
                    ' result means the search interval shrank below the tolerance without matching
                    ' the offset.
                    MuiMessageBox.ShowNotice("Notice_RidgeHCutRecalculated",
                                             "'h Cut' recalculated to fit to selected Ridge beam z-direction offset.",
                                             Nothing, False)
                Else
                    MuiMessageBox.ShowError("Error_RidgeCannotRecalculateHCut",
                                            "Cannot calculate 'h Cut' to fit to selected Ridge beam z-direction offset.",
                                            Nothing, Nothing, False)
                End If
            End If
            LabelRafterHCut.MuiVariant = "Calculated"
        End If

        ' RefreshForm runs last, so it sees the final field values and radio states.
        RefreshForm(True)

        Utilities.FormUtils.AutoFocusControl.Bind(Me, ButtonOK)
        Utilities.GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxBeamType)
    End Sub

    ''' <summary>
    ''' Bisection on the h cut. The midpoint of [h_cut_min, h_cut_max] is applied to both sides, and
    ''' the resulting ridge minimum z, m_AR_Z_Min, is compared with m_z_offset. The half that keeps
    ''' the target is then searched recursively. Each call halves the width, so the depth is about
    ''' log2(width / e); a width of 1000 with e = 0.001 takes roughly 20 levels.
    ''' m_Center_Line_Offset is overwritten on every level as a side effect.
    ''' </summary>
    Private Function ApplyHCutToZOffset(h_cut_min As Double, h_cut_max As Double) As Boolean

        Dim h_cut_value As Double = (h_cut_min + h_cut_max) / 2

        'VALUES FROM CONTROLS
        Dim m_isHip As Boolean

        If Core.MetalRafterBuild Then
            m_isHip = False
        Else
            m_isHip = ComboBoxBeamType.SelectedIndex = 1
        End If

        'RIDGE LINE 
        Dim m_typeTall As Boolean = RadioButtonCentered.Checked
        ' CDbl throws on text that is not numeric. B, the two slopes, and TextBoxHLeft and
        ' TextBoxHRight must all hold numbers before this is called. Slopes are entered in degrees
        ' and converted to radians.
        Dim m_AR As Double = CDbl(TextBoxB.Text)

        Dim m_Main_Slope_Left As Double = GuiUnits.DegreesToRadians(CDbl(TextBoxSlopeLeft.Text))
        Dim m_Main_Slope_Right As Double = GuiUnits.DegreesToRadians(CDbl(TextBoxSlopeRight.Text))

        Dim m_Main_Slope_Right_AR As Double = CDbl(TextBoxHRight.Text)
        Dim m_Main_Slope_Left_AR As Double = CDbl(TextBoxHLeft.Text)

        ' Both sides receive the same candidate, so the formulas below give the same result
        ' whichever side variable they read.
        Dim m_Side_Right_AR As Double = h_cut_value
        Dim m_Side_Left_AR As Double = h_cut_value

        'Main_Slope_Left
        Dim m_Main_Slope_Left_tan As Double = Math.Tan(m_Main_Slope_Left)

        'Main_Slope_Right
        Dim m_Main_Slope_Right_tan As Double = Math.Tan(m_Main_Slope_Right)

        Dim m_Main_Slope_Left_cos As Double = Math.Cos(m_Main_Slope_Left)
        Dim m_Main_Slope_Right_cos As Double = Math.Cos(m_Main_Slope_Right)

        ' Dif_Z is the horizontal shift of the ridge line. It comes from equating the two slope
        ' planes, each lowered by its height minus the h cut over the cosine of its slope, and
        ' dividing by the sum of the tangents, then subtracting half of B. For example, with equal
        ' slopes and equal heights the difference terms cancel, leaving B·tan/(2·tan) − B/2 = 0.
        Dim m_DifZ = ((((m_Main_Slope_Left_AR) / m_Main_Slope_Left_cos) - (m_Side_Left_AR / m_Main_Slope_Left_cos) -
            (m_Main_Slope_Right_AR / m_Main_Slope_Right_cos) + (m_Side_Right_AR / m_Main_Slope_Right_cos)) +
            (m_AR * m_Main_Slope_Left_tan)) / (m_Main_Slope_Right_tan + m_Main_Slope_Left_tan) - (m_AR / 2)

        ' The same value is stored on the form as the centre line offset.
        m_Center_Line_Offset = m_DifZ

        '=IF(AR_type="CENTERED",AR_b/2,AR_b/2-Dif_Z)
        Dim m_AR_Y_Offset As Double = IIf(m_typeTall, m_AR / 2, m_AR / 2 - m_DifZ)
        '=IF(AR_type="CENTERED",AR_b/2,AR_b/2+Dif_Z)
        Dim m_AR_X_Offset As Double = IIf(m_typeTall, m_AR / 2, m_AR / 2 + m_DifZ)

        '=Main_Slope_Left_AR / COS(Main_Slope_Left)-Side_Right_AR/COS(Main_Slope_Left)+AR_Y_Offset*TAN(Main_Slope_Left)
        Dim m_AR_Right_Point_Z_Coor As Double = m_Main_Slope_Left_AR / m_Main_Slope_Left_cos - m_Side_Right_AR / m_Main_Slope_Left_cos + m_AR_Y_Offset * Math.Tan(m_Main_Slope_Left)

        '=Main_Slope_Right_AR / COS(Main_Slope_Right)-Side_Right_AR/COS(Main_Slope_Right)+AR_X_Offset*TAN(Main_Slope_Right)
        Dim m_AR_Left_Point_Z_Coor As Double = m_Main_Slope_Right_AR / m_Main_Slope_Right_cos - m_Side_Right_AR / m_Main_Slope_Right_cos + m_AR_X_Offset * Math.Tan(m_Main_Slope_Right)

        'ARZ_min
        Dim m_AR_Z_Min As Double = -Math.Min(m_AR_Right_Point_Z_Coor, m_AR_Left_Point_Z_Coor)

        ' The tolerance is one unit in the digit after the displayed rounding; with 2 rounding
        ' digits, e = 1/10^3 = 0.001.
        Dim e = 1 / ((Math.Pow(10, (GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined) + 1))))

        ' The interval check comes first, so an unreachable target ends with False rather than
        ' recursing forever.
        If (Math.Abs(h_cut_min - h_cut_max) < e) Then
            Return False

        ElseIf (Math.Abs(m_AR_Z_Min - m_z_offset) >= e) Then
            ' A result above the target keeps the lower half, and one below keeps the upper half.
            ' This treats m_AR_Z_Min as rising with the h cut.
            If m_AR_Z_Min > m_z_offset Then
                Return ApplyHCutToZOffset(h_cut_min, h_cut_value)
            Else
                Return ApplyHCutToZOffset(h_cut_value, h_cut_max)
            End If
        Else
            ' The solved value is written to both sides and checked against the h cut range, so
            ' the fields display it with the usual rounding.
            TextBoxHCutLeft.Text = h_cut_value
            TextBoxHCutRight.Text = h_cut_value
            CheckField(TextBoxHCutLeft)
            CheckField(TextBoxHCutRight)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns whether the control's text is valid for its field, using bounds chosen by the
    ''' control's Name. Every matched case returns directly.
    ''' </summary>
    Private Function CheckField(ctrl As TextBox,
                                Optional showError As Boolean = False,
                                Optional forCalc As Boolean = False _
                               ) As Boolean

        ' Error display defaults to UseDefault. forCalc turns it off, but showError turns it on
        ' and wins when both are passed, because it is tested second.
        Dim m_showError As TriState = TriState.UseDefault
        If forCalc Then
            m_showError = TriState.False
        End If
        If showError Then
            m_showError = TriState.True
        End If

        ' Every length field rounds to this digit count. Only slopes use a fixed 3.
        Dim m_round As Integer = GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined)

        Select Case ctrl.Name
            ' Cross-section sizes share one range, passed as a pair of values, one per unit
            ' system, to GuiUnits.ValueByUnitSystem.
            Case TextBoxB.Name,
                 TextBoxH.Name,
                 TextBoxCalcHLeft.Name, 'O36 = AR_Main_Slope_Left_AR
                 TextBoxCalcHRight.Name
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(1.0, 0.03, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError, m_round)

            Case TextBoxBLeft.Name,
                 TextBoxBRight.Name,
                 TextBoxHLeft.Name,
                 TextBoxHRight.Name
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(1.0, 0.03, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError, m_round)

            Case TextBoxBCLE.Name,
                 TextBoxHCLE.Name
                ' When this end has no member type (empty type string), errors are never shown for
                ' its size fields, even if showError was requested. The value is still
                ' range-checked.
                If m_CLE_type = "" Then
                    m_showError = TriState.False
                End If
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(1.0, 0.03, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError, m_round)

            Case TextBoxBCRE.Name,
                 TextBoxHCRE.Name
                If m_CRE_type = "" Then
                    m_showError = TriState.False
                End If
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(1.0, 0.03, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError, m_round)
            Case TextBoxBCLS.Name,
                 TextBoxHCLS.Name
                If m_CLS_type = "" Then
                    m_showError = TriState.False
                End If
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(1.0, 0.03, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError, m_round)
            Case TextBoxBCRS.Name,
                 TextBoxHCRS.Name
                If m_CRS_type = "" Then
                    m_showError = TriState.False
                End If
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(1.0, 0.03, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError, m_round)
            Case TextBoxSlopeLeft.Name,
                 TextBoxSlopeRight.Name,
                 TextBoxSlopeCLE.Name,
                 TextBoxSlopeCRE.Name,
                 TextBoxSlopeCLS.Name,
                 TextBoxSlopeCRS.Name
                ' Slopes are angles, so the bounds are fixed at 3 to 80 rather than converted by
                ' unit system.
                Return MyGUI.CheckNumber(ctrl, 3, 80, m_showError, 3)

            Case TextBoxHCutCL.Name,
                 TextBoxHCutCR.Name
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(0.0, 0.0, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError, m_round
                                         )

            Case TextBoxHCutLeft.Name,
                 TextBoxHCutRight.Name
                ' In priority mode, the h cut may be negative because it is solved from the
                ' offset. Validity comes from the first, wider check, made with errors hidden. The
                ' second call applies the normal range with the caller's error mode, and its
                ' result is discarded.
                If m_z_offset_priority_mode Then

                    Dim result As Boolean = MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(-3500, -10, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         TriState.False, m_round)


                    MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(0.0, 0.0, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError, m_round
                                         )
                    Return result
                Else

                    Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(0.0, 0.0, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError, m_round
                                         )
                End If


            Case TextBoxEndCutCLS.Name,
                 TextBoxEndCutCRS.Name,
                 TextBoxEndCutCLE.Name,
                 TextBoxEndCutCRE.Name

                ' Calculation passes accept a wide symmetric range, including negative values.
                ' Ordinary checks require the normal positive size range.
                If forCalc Then
                    Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(-30500, -1200, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined),
                                         m_showError, m_round
                                         )
                Else
                    Return MyGUI.CheckNumber(ctrl,
                                             GuiUnits.ValueByUnitSystem(1.0, 0.03, MyUnitSystem.Undefined),
                                             GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                             m_showError, m_round
                                             )

                End If

            Case TextBoxHCutCLS.Name,
                 TextBoxHCutCRS.Name,
                 TextBoxHCutCLE.Name,
                 TextBoxHCutCRE.Name
                ' This follows the same rule as the end cuts above, except that outside
                ' calculation the lower bound is zero rather than a positive minimum.
                If forCalc Then
                    Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(-30500, -1200, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined),
                                         m_showError, m_round
                                         )
                Else
                    Return MyGUI.CheckNumber(ctrl,
                                             GuiUnits.ValueByUnitSystem(0.0, 0.0, MyUnitSystem.Undefined),
                                             GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                             m_showError, m_round
                                             )

                End If
            Case TextBoxEndCutLeft.Name,
                 TextBoxEndCutRight.Name
                Return MyGUI.CheckNumber(ctrl,
                                             GuiUnits.ValueByUnitSystem(1.0, 0.03, MyUnitSystem.Undefined),
                                             GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                             m_showError, m_round
                                             )
            Case TextBoxZDirectionOffset.Name,
                 TextBoxTopExtensionLeft.Name,
                 TextBoxTopExtensionRight.Name
                ' Offsets and top extensions may go in either direction, so the range is symmetric
                ' about zero.
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(-3050, -120, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError, m_round
                                         )


            Case TextBoxCalcHLeft.Name,
                 TextBoxCalcHRight.Name
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(-30500, -1200, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined),
                                         m_showError, m_round
                                         )

            Case TextBoxSeatCutLeft.Name,
                 TextBoxSeatCutRight.Name,
                 TextBoxSeatCutCLS.Name,
                 TextBoxSeatCutCRS.Name,
                 TextBoxSeatCutCLE.Name,
                 TextBoxSeatCutCRE.Name
                ' Seat cuts always use the wide symmetric range, whatever the forCalc setting.
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(-30500, -1200, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(30500, 1200, MyUnitSystem.Undefined),
                                         m_showError, m_round
                                         )
            Case TextBoxTopCut.Name
                Return MyGUI.CheckNumber(ctrl,
                                         GuiUnits.ValueByUnitSystem(1.0, 0.03, MyUnitSystem.Undefined),
                                         GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined),
                                         m_showError,
                                         m_round
                                         )
            Case Else
                ' An unlisted control produces an error box naming it and then falls through to
                ' return False.
                GuiMessageBox.ShowError($"Error: CheckField: field '{ctrl.Name}' not supported", "CheckFieldError")
        End Select
        Return False
    End Function

End Class
End Namespace
