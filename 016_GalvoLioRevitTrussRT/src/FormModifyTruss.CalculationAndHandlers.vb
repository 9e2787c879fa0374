' Recomputes derived truss values on the truss-editing form and wires the form's buttons, check
' boxes and text boxes to that logic. Calculate reads the input boxes and the selected truss
' type's profile sizes from m_trussTypesParams. Then, by m_group, it writes a minimum heel height,
' a hip jack count, bottom cut angles or a derived pitch back into output boxes. Leave and Click
' handlers call either Calculate directly or RefreshConfiguration or RefreshTrussTypeMode. Closing
' buttons copy control values into m_config with GetControlValues, then set DialogResult and an
' ExitCodes value, which together tell the caller why the form closed.
Imports Tallenex.Revit.Libs.MyCalcHelper
Imports GalvoLio.Truss.AssemblyTT.RT.Util

Partial Class FormModifyTruss
    Inherits Tallenex.Mui.Forms.MuiForm

    'Control config mapping

#Region "Calculation"

    ''' <summary>
    ''' Runs only when the form-wide GuiCheckAll passes; otherwise the Else branch zeroes the
    ''' outputs. Each m_group value picks its own block, and the blocks share the locals read at the
    ''' top, so any new group must read its inputs here first.
    ''' </summary>
    Private Sub Calculate()
        'Calculations
        If GuiCheckAll(False, True, True) Then
            Dim L As Double = TextBoxLength.GuiValue
            Dim pitch1 As Double = TextBoxPitchLeft.GuiValue
            Dim pitch2 As Double = TextBoxPitchRight.GuiValue
            Dim hide As Double = TextBoxHeelHeight.GuiValue

            ' Two-level lookup: first by the selected truss type's display text, then by parameter
            ' name. If no type is selected, SelectedItem is Nothing and ToString throws.
            Dim webProfile1H As Double = m_trussTypesParams(Me.ComboBoxTrussType.SelectedItem.ToString)("TCH h")
            Dim topChordWidth As Double = m_trussTypesParams(Me.ComboBoxTrussType.SelectedItem.ToString)("Truss b")

            Dim asCantilever As Boolean = CheckBoxCantilever.Checked

            Dim buttCut As Double = TextBoxButtCut.GuiValue

            Dim pitchSide As Double = TextBoxPitchSide.GuiValue

            Dim pitchEnd As Double = TextBoxPitchEnd.GuiValue
            Dim setBack As Double = TextBoxSetBack.GuiValue
            Dim spacing As Double = TextBoxSpacing.GuiValue

            ' A mono-pitch truss has a single slope, so the right pitch mirrors the left for every
            ' formula below.
            If m_group = "MonoPitch" Then
                pitch2 = pitch1
            End If

            Dim bottomChordH As Double = m_trussTypesParams(Me.ComboBoxTrussType.SelectedItem.ToString)("BCH h")

            Dim calcDist1 = Me.TextBoxPitchBottomLeft.GuiValue
            Dim calcDist2 = Me.TextBoxPitchBottomRight.GuiValue

            ' The butt cut counts toward the minimum heel height only when hide is zero or less
            ' and the truss is not a cantilever. For example, hide = 0, no cantilever and buttCut
            ' = 0.05 give minHH = 0.05; with hide = 0.3, minHH = 0.
            Dim minHH As Double = _if(_or(hide > 0, asCantilever), 0, buttCut)

            If m_group = "Common" Then
                ' Value depends on the active unit system and is added to the chord and web
                ' heights for a flat side.
                Dim supportL As Double = GuiUnits.SystemUnitsByUnitSystem(2, 0.06)
                ' With either pitch exactly zero, hide is raised to at least bottomChordH +
                ' webProfile1H + supportL; with both pitches nonzero, hide passes through
                ' unchanged.
                Dim hideLimit As Double = _if(_or(
                                                  pitch1 = 0,
                                                  pitch2 = 0),
                                              _if(hide > (bottomChordH + webProfile1H + supportL),
                                                  hide,
                                                  (bottomChordH + webProfile1H + supportL)),
                                              hide)
                ' The a > b ? a : b pattern is a maximum. Example: webProfile1H = 0.2 and pitch1 =
                ' 0.5236 rad give cos ≈ 0.866 and 0.2 / 0.866 ≈ 0.231; adding minHH = 0.05 gives a
                ' floor of 0.281, so any hideLimit below that becomes 0.281.
                Dim hideLimit2 As Double = _if(hideLimit > webProfile1H / Math.Cos(pitch1) + minHH,
                                               hideLimit,
                                               webProfile1H / Math.Cos(pitch1) + minHH
                                               )
                TextBoxHeelHeightTrue.GuiValue = hideLimit2
            End If

            ' limit min heel height to web heigth in overhang section if using OW
            If m_group = "MonoPitch" Then
                Dim supportL As Double = GuiUnits.SystemUnitsByUnitSystem(2, 0.06)
                ' Unlike Common and Gable, mono-pitch treats any pitch below 0.01 rad as flat, not
                ' only exactly zero.
                Dim hideLimit As Double = _if(pitch1 < 0.01,
                                              _if(hide > (bottomChordH + webProfile1H + supportL),
                                                  hide,
                                                  (bottomChordH + webProfile1H + supportL)),
                                              hide)
                Dim hideLimit2 As Double = _if(hideLimit > webProfile1H / Math.Cos(pitch1) + minHH,
                                               hideLimit,
                                               webProfile1H / Math.Cos(pitch1) + minHH
                                               )
                TextBoxHeelHeightTrue.GuiValue = hideLimit2
            End If

            '' check hide for minimum OH
            If (m_group = "HipEnd") Then
                'Set minimum hide height
                Dim hideLimit2 As Double = _if(hide > webProfile1H / Math.Cos(pitch1) + minHH,
                                               hide,
                                               webProfile1H / Math.Cos(pitch1) + minHH)
                ' The hip end only applies the sloped-web floor; it has no flat-pitch rule.
                TextBoxHeelHeightTrue.GuiValue = hideLimit2

                'Calculation of OH for Hip end corner
                'Input: Angle1,Angle2, width, OW, TCW,hideTrue

                Dim angle1 = pitch1

                ' Default of π/4 makes tan(alpha) = 1, so y = L/2 when either pitch is near zero.
                Dim alpha = Math.PI / 4

                If angle1 > 0.01 And pitchEnd > 0.01 Then
                    ' Ratio of the side and end slopes sets the hip line angle in plan. Equal
                    ' pitches give tan ratio 1 and alpha = π/4.
                    alpha = Math.Atan(Math.Tan(angle1) / Math.Tan(pitchEnd))
                End If

                ' Example: L = 10 and alpha = π/4 give y = 5.
                Dim y = L / 2 * Math.Tan(alpha)
                ' Assigning a Double to Integer rounds to nearest, with ties to even, so n can
                ' come out one too high. spacing must be nonzero, or the quotient is infinite and
                ' the conversion overflows.
                Dim n As Integer = (y - setBack - topChordWidth / 2) / spacing
                ' Turns the rounded count into a ceiling. With 2.5 / 0.6 ≈ 4.17, n = 4 and the
                ' remainder 2.5 − 2.4 = 0.1 is positive, so nTrue = 5. With 2.3 / 0.6 ≈ 3.83, n
                ' rounds up to 4 and the remainder is −0.1, so nTrue stays 4.
                Dim nTrue As Integer = _if((y - setBack - topChordWidth / 2 - n * spacing) > 0, n + 1, n + 0)
                Me.TextBoxTrueNumber.GuiValue = nTrue
            End If

            '' Limit min heel height to
            '' Web profile height in jack overhang section
            '' If using a  plain overhang detail (horizontal cutting) min OH = Bottom chord
            ''If using a  cut overhang detail at the end (a.k.a scissors) min OH = web height
            If m_group = "Scissors" Then
                'Set minimum hide height
                Dim hideLimit2 As Double = _if(hide > webProfile1H / Math.Cos(pitch1) + minHH,
                                               hide,
                                               webProfile1H / Math.Cos(pitch1) + minHH)
                TextBoxHeelHeightTrue.GuiValue = hideLimit2

                ' Calculation of cutting angle

                if (Me.LabelSupportType.Visible) Then
                    'Enable and Disable radiobuttons if needed
                    If Me.GuiCheckAll(False, True, False) Then
                        'CHECK IF need to adjust heel height or make a bottom chord cut
                        Dim hh1 = (webProfile1H) / Math.Cos(pitch1) + bottomChordH
                        ' Right side uses pitch2, so an asymmetric scissors truss takes the larger
                        ' of the two heel requirements.
                        Dim hh2 = (webProfile1H) / Math.Cos(pitch2) + bottomChordH

                        Dim maxHh As Double = Math.Max(hh1, hh2)
                        ' If the true heel height cannot hold the web plus bottom chord on either
                        ' side, only bottom-chord support remains: end-web support is disabled and
                        ' bottom chord is forced.
                        If (Me.TextBoxHeelHeightTrue.GuiValue < maxHh) Then
                            Me.RadioButtonSupportTypeEndWeb.Enabled = False
                            Me.RadioButtonSupportTypeBottomChord.Checked = True
                        Else
                            Me.RadioButtonSupportTypeEndWeb.Enabled = True
                            Me.RadioButtonSupportTypeBottomChord.Enabled = True
                        End If
                    Else
                        ' When the narrower check fails, the same fallback as a too-low heel is
                        ' applied.
                        Me.RadioButtonSupportTypeEndWeb.Enabled = False
                        Me.RadioButtonSupportTypeBottomChord.Checked = True
                    End If
                End If

                ' Fixed angle in radians, used both as the minimum gap between the top pitch and
                ' the bottom pitch and as the offset applied when that gap is too small.
                Dim cutAngle As Double = 0.12217304763960307
                ' Zero when the opposite bottom pitch is zero. If the heel is lower than the
                ' sloped web plus bottom chord and the gap pitch1 − calcDist1 is at most cutAngle,
                ' the result is pitch1 − cutAngle. Otherwise calcDist1 is capped at pitch1.
                ' Example: pitch1 = 0.4 and calcDist1 = 0.35 with a low heel give 0.4 − 0.1222 ≈
                ' 0.278; a high enough heel gives 0.35.
                Dim calcDistLeft As Double = _if(calcDist2 = 0, 0,
                    _if(_and(hide < (1.0 * webProfile1H + 1 * bottomChordH) / Math.Cos(pitch1),
                             _not(pitch1 - calcDist1 > cutAngle)),
                        pitch1 - cutAngle,
                        _if(calcDist1 > pitch1, pitch1, calcDist1)))

                ' Mirror of the left rule, using pitch2 and calcDist2 and zeroed when the left
                ' bottom pitch is zero.
                Dim calcDistRight As Double = _if(calcDist1 = 0, 0,
                    _if(_and(hide < (1.0 * webProfile1H + 1 * bottomChordH) / Math.Cos(pitch2),
                             _not(pitch2 - calcDist2 > cutAngle)),
                        pitch2 - cutAngle,
                        _if(calcDist2 > pitch2, pitch2, calcDist2)))

                TextBoxPitchBottomLeftCalc.GuiValue = calcDistLeft
                TextBoxPitchBottomRightCalc.GuiValue = calcDistRight
            End If

            ' limit min heel height to web heigth in overhang section if using OW
            If m_group = "Gable" Then
                ' Gable uses the same heel rules as Common, including the exact-zero test for a
                ' flat side.
                Dim supportL As Double = GuiUnits.SystemUnitsByUnitSystem(2, 0.06)
                Dim hideLimit As Double = _if(_or(
                                                  pitch1 = 0,
                                                  pitch2 = 0),
                                              _if(hide > (bottomChordH + webProfile1H + supportL),
                                                  hide,
                                                  (bottomChordH + webProfile1H + supportL)),
                                              hide)
                Dim hideLimit2 As Double = _if(hideLimit > webProfile1H / Math.Cos(pitch1) + minHH,
                                               hideLimit,
                                               webProfile1H / Math.Cos(pitch1) + minHH
                                               )
                TextBoxHeelHeightTrue.GuiValue = hideLimit2
            End If

            If m_group = "HipGirder" Then
                'Set mininum roof angle based on side angle and end angle
                pitch1 = 0.0
                If pitchEnd > 0.01 And pitchSide > 0.01 Then
                    ' Combines the two slopes through their cotangents: pitch = atan(1 /
                    ' sqrt(cot²(end) + cot²(side))). Both at π/4 give cot = 1 and sqrt(2), so
                    ' pitch = atan(0.707) ≈ 0.615 rad.
                    pitch1 = Math.Atan(1 / (Math.Sqrt(1 / (Math.Tan(pitchEnd) * Math.Tan(pitchEnd)) + 1 / (Math.Tan(pitchSide) * Math.Tan(pitchSide)))))
                End If
                ' Written back to the left pitch box so the user sees the derived value, and the
                ' heel floor below uses it.
                TextBoxPitchLeft.GuiValue = pitch1

                'Set minimum hide height
                Dim hideLimit2 As Double = _if(hide > webProfile1H / Math.Cos(pitch1) + minHH,
                                               hide,
                                               webProfile1H / Math.Cos(pitch1) + minHH)
                TextBoxHeelHeightTrue.GuiValue = hideLimit2
            End If

            '' hide true check for jack truss
            If m_group = "Jack" Then
                'Set minimum hide height
                Dim hideLimit2 As Double = _if(hide > webProfile1H / Math.Cos(pitch1) + minHH,
                                               hide,
                                               webProfile1H / Math.Cos(pitch1) + minHH)
                TextBoxHeelHeightTrue.GuiValue = hideLimit2
            End If

        Else
            ' Clears the outputs after a failed check. For a hip girder the derived left pitch is
            ' cleared too, since it is computed, not entered.
            TextBoxHeelHeightTrue.GuiValue = 0
            TextBoxTrueNumber.GuiValue = 0
            If m_group = "HipGirder" Then
                TextBoxPitchLeft.GuiValue = 0
            End If
        End If
    End Sub

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Validates the new-family name before the form-wide check, then stores all control values in
    ''' m_config and closes with OK.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object,
                               e As System.EventArgs) _
        Handles ButtonOK.Click

        If RadioButtonNewFamily.Checked Then
            ' Lowercased so the lookup against m_allTrussFamiliesLowerCase ignores case; trimming
            ' stops a name made only of spaces from passing as non-empty.
            Dim newFamilyName As String = Me.TextBoxNewFamilyName.Text.Trim.ToLower
            If newFamilyName = "" Or newFamilyName.IndexOfAny(IO.Path.GetInvalidFileNameChars) >= 0 Then
                ' Focus goes to the editable part of the name, since TextBoxNewFamilyName is
                ' refilled from it through RefreshNewFamilyName.
                Me.TextBoxNewFamilyNameCustomPart.Focus()
                Tallenex.Gui.GuiMessageBox.ShowError("Wrong family name.", "Error")
                Exit Sub
            ElseIf m_allTrussFamiliesLowerCase.Contains(newFamilyName) Then
                Me.TextBoxNewFamilyNameCustomPart.Focus()
                Dim res = Tallenex.Gui.GuiMessageBox.ShowQuestion("Family '" & Me.TextBoxNewFamilyName.Text & "' already exists in the project." & vbNewLine & "Overwrite family?", Nothing, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                ' Any answer other than OK leaves the form open; OK lets the existing family name
                ' go through.
                If res <> DialogResult.OK Then Exit Sub
            End If
        End If

        ' Values are copied into m_config only after this check succeeds, so m_config is not
        ' partly overwritten by invalid input.
        If GuiCheckAll(True, False, False) Then

            'Get values from dialog
            Tallenex.Gui.GuiControlValues.GetControlValues(Me.m_config, Me.m_configCorrelation)

            Me.DialogResult = DialogResult.OK
            Me.ExitCode = ExitCodes.Close
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Only the truss type and the three distance boxes are checked here, not the whole form,
    ''' before closing with Retry.
    ''' </summary>
    Private Sub ButtonUpdateTrussFromRoof_Click(sender As Object, e As EventArgs) Handles ButtonUpdateTrussFromRoof.Click

        If _
            Me.ComboBoxTrussType.GuiCheck(True, False, True) AndAlso
            Me.TextBoxSplitMiddleDist.GuiCheck(True, False, True) AndAlso
            Me.TextBoxSupportLeftDist.GuiCheck(True, False, True) AndAlso
            Me.TextBoxSupportRightDist.GuiCheck(True, False, True) Then

            'Get values from dialog
            Tallenex.Gui.GuiControlValues.GetControlValues(Me.m_config, Me.m_configCorrelation)

            ' Retry together with the ExitCode tells the caller which follow-up action was asked
            ' for.
            Me.DialogResult = Windows.Forms.DialogResult.Retry
            Me.ExitCode = ExitCodes.UpdateTrussFromRoof
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' No validation is done before copying values and closing for this action.
    ''' </summary>
    Private Sub ButtonUpdateRidgeFromLine_Click(sender As Object, e As EventArgs) Handles ButtonUpdateRidgeFromLine.Click
        'Get values from dialog
        Tallenex.Gui.GuiControlValues.GetControlValues(Me.m_config, Me.m_configCorrelation)

        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.ExitCode = ExitCodes.UpdateRidgeFromLine
        Me.Close()
    End Sub

    ''' <summary>
    ''' Values are not copied into m_config, so the config keeps what it held before the form was
    ''' edited.
    ''' </summary>
    Private Sub ButtonCancel_Click(sender As Object, e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.ExitCode = ExitCodes.Close
        Me.Close()
    End Sub

    Private Sub TextBoxNewFamilyNameCustomPart_TextChanged(sender As Object, e As EventArgs) Handles TextBoxNewFamilyNameCustomPart.TextChanged
        RefreshNewFamilyName(sender)
    End Sub

    Private Sub ButtonCantileverSettings_Click(sender As Object, e As EventArgs) Handles ButtonCantileverSettings.Click
        ' The sub-form edits m_config; on OK its config replaces this form's, and Calculate runs
        ' again.
        Dim formCantilever As New FormModifyTrussCantilever(Me.m_config)
        formCantilever.ShowDialog()
        If formCantilever.DialogResult = DialogResult.OK Then
            Me.m_config = formCantilever.m_config
            Me.Calculate()
        End If
        formCantilever.Dispose()
        formCantilever = Nothing
    End Sub

    Private Sub ButtonJackTrussSettings_Click(sender As Object, e As EventArgs) Handles ButtonJackTrussSettings.Click
        ' Same hand-off as the cantilever form, but without a recalculation afterwards.
        Dim formJack As New FormModifyTrussJack(Me.m_config)
        formJack.ShowDialog()
        If formJack.DialogResult = DialogResult.OK Then
            Me.m_config = formJack.m_config
        End If
        formJack.Dispose()
        formJack = Nothing
    End Sub

    ''' <summary>
    ''' Current control values are stored in m_config first, so the overhang form opens with what is
    ''' on screen rather than the last saved state.
    ''' </summary>
    Private Sub ButtonOverhangFramingSettings_Click(sender As Object, e As EventArgs) Handles ButtonOverhangFramingSettings.Click
        'Get values from dialog
        Tallenex.Gui.GuiControlValues.GetControlValues(Me.m_config, Me.m_configCorrelation)

        'Open form
        Dim formOF As New FormModifyTrussOverhangFraming(Me.m_config)
        formOF.ShowDialog()
        If formOF.DialogResult = DialogResult.OK Then
            Me.m_config = formOF.m_config
        End If
        formOF.Dispose()
        formOF = Nothing
    End Sub

    ''' <summary>
    ''' Each Leave or Click handler below recalculates directly or routes through
    ''' RefreshConfiguration or RefreshTrussTypeMode, passing the sender so the refresh knows which
    ''' control changed.
    ''' </summary>
    Private Sub TextBoxRidgeDist_Leave(sender As Object, e As EventArgs) Handles TextBoxRidgeDist.Leave
        Calculate()
    End Sub

    Private Sub TextBoxLength_Leave(sender As Object,
                                    e As EventArgs) _
        Handles TextBoxLength.Leave
        RefreshConfiguration(sender)
    End Sub

    Private Sub TextBoxPitchStart_Leave(sender As Object, e As EventArgs) Handles TextBoxPitchLeft.Leave
        RefreshConfiguration(sender)
    End Sub

    Private Sub TextBoxPitchEnd_Leave(sender As Object,
                                      e As EventArgs) _
        Handles TextBoxPitchRight.Leave
        Calculate()
    End Sub

    Private Sub TextBoxHeelHeight_Leave(sender As Object,
                                        e As EventArgs) _
        Handles TextBoxHeelHeight.Leave
        Calculate()
    End Sub

    Private Sub TextBoxButtCut_Leave(sender As Object,
                                     e As EventArgs) _
        Handles TextBoxButtCut.Leave
        Calculate()
    End Sub

    Private Sub TextBoxOverhang_Leave(sender As Object,
                                      e As EventArgs) _
        Handles TextBoxOverhang.Leave
        Calculate()
    End Sub

    Private Sub TextBoxOverhangStart_Leave(sender As Object,
                                           e As EventArgs) _
        Handles TextBoxOverhangStart.Leave
        RefreshConfiguration(sender)
    End Sub

    Private Sub TextBoxOverhangEnd_Leave(sender As Object,
                                         e As EventArgs) _
        Handles TextBoxOverhangEnd.Leave
        RefreshConfiguration(sender)
    End Sub

    Private Sub RadioButtonNewFamily_Click(sender As Object,
                                           e As EventArgs) _
        Handles RadioButtonNewFamily.Click
        RefreshTrussTypeMode(sender)
    End Sub

    Private Sub CheckBoxSetRidgeDist_Click(sender As Object,
                                           e As EventArgs) _
        Handles CheckBoxSetRidgeDist.Click
        RefreshConfiguration(sender)
    End Sub

    Private Sub RadioButtonChangeType_Click(sender As Object,
                                            e As EventArgs) _
        Handles RadioButtonChangeType.Click
        RefreshTrussTypeMode(sender)
    End Sub

    Private Sub CheckBoxUpdateFamily_Click(sender As Object,
                                           e As EventArgs) _
        Handles CheckBoxUpdateFamily.Click
        RefreshTrussTypeMode(sender)
    End Sub

    Private Sub CheckBoxUpdateType_Click(sender As Object,
                                         e As EventArgs) _
        Handles CheckBoxUpdateType.Click
        RefreshTrussTypeMode(sender)
    End Sub

    Private Sub CheckBoxSetOverhang_Click(sender As Object,
                                          e As EventArgs) _
        Handles CheckBoxSetOverhang.Click
        RefreshConfiguration(sender)
    End Sub

    Private Sub CheckBoxCantilever_Click(sender As Object,
                                         e As EventArgs) _
        Handles CheckBoxCantilever.Click
        RefreshConfiguration(sender)
    End Sub

    Private Sub CheckBoxUpdateTruss_Click(sender As Object,
                                          e As EventArgs) _
        Handles CheckBoxUpdateTruss.Click
        RefreshConfiguration(sender)
    End Sub

    Private Sub CheckBoxReplaceWithNewFamily_Click(sender As Object,
                                                   e As EventArgs) _
        Handles CheckBoxReplaceWithNewFamily.Click
        RefreshTrussTypeMode(sender)
    End Sub

    Private Sub CheckBoxCutStart_Click(sender As Object, e As EventArgs) Handles CheckBoxCutStart.Click
        RefreshConfiguration(sender)
    End Sub

    Private Sub CheckBoxCutEnd_Click(sender As Object, e As EventArgs) Handles CheckBoxCutEnd.Click
        RefreshConfiguration(sender)
    End Sub

    Private Sub TextBoxPitchEnd_Leave1(sender As Object, e As EventArgs) Handles TextBoxPitchEnd.Leave
        Calculate()
    End Sub

    Private Sub TextBoxSpacing_Leave(sender As Object, e As EventArgs) Handles TextBoxSpacing.Leave
        Calculate()
    End Sub

    Private Sub TextBoxSetBack_Leave(sender As Object, e As EventArgs) Handles TextBoxSetBack.Leave
        Calculate()
    End Sub

    Private Sub TextBoxPitchSide_Leave(sender As Object, e As EventArgs) Handles TextBoxPitchSide.Leave
        RefreshConfiguration(sender)
    End Sub

    Private Sub RadioButtonJackSide_Click(sender As Object, e As EventArgs) Handles RadioButtonJackSide.Click
        RefreshConfiguration(sender)
    End Sub

    Private Sub RadioButtonJackEnd_Click(sender As Object, e As EventArgs) Handles RadioButtonJackEnd.Click
        RefreshConfiguration(sender)
    End Sub

    Private Sub TextBoxPitchBottomLeft_Leave(sender As Object, e As EventArgs) Handles TextBoxPitchBottomLeft.Leave
        Calculate()
    End Sub

    Private Sub TextBoxPitchBottomRight_Leave(sender As Object, e As EventArgs) Handles TextBoxPitchBottomRight.Leave
        Calculate()
    End Sub

    Private Sub TextBoxCutStartAngle_Leave(sender As Object, e As EventArgs) Handles TextBoxCutStartAngle.Leave
        Calculate()
    End Sub


    Private Sub TextBoxCutEndAngle_Click(sender As Object, e As EventArgs) Handles TextBoxCutEndAngle.Click
        Calculate()
    End Sub

    Private Sub CheckBoxSupportLeft_Click(sender As Object, e As EventArgs) Handles CheckBoxSupportLeft.Click
        RefreshConfiguration(sender)
    End Sub

    Private Sub CheckBoxSupportRight_Click(sender As Object, e As EventArgs) Handles CheckBoxSupportRight.Click
        RefreshConfiguration(sender)
    End Sub

    Private Sub ButtonUpdateSupportLeftFromLine_Click(sender As Object, e As EventArgs) Handles ButtonUpdateSupportLeftFromLine.Click
        'Get values from dialog
        Tallenex.Gui.GuiControlValues.GetControlValues(Me.m_config, Me.m_configCorrelation)

        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.ExitCode = ExitCodes.UpdateSupportLeftFromLine
        Me.Close()
    End Sub

    Private Sub ButtonUpdateSupportRightFromLine_Click(sender As Object, e As EventArgs) Handles ButtonUpdateSupportRightFromLine.Click
        'Get values from dialog
        Tallenex.Gui.GuiControlValues.GetControlValues(Me.m_config, Me.m_configCorrelation)

        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.ExitCode = ExitCodes.UpdateSupportRightFromLine
        Me.Close()
    End Sub

    ''' <summary>
    ''' Mode refresh runs before Calculate, so the calculation reads profile sizes for the newly
    ''' selected type.
    ''' </summary>
    Private Sub ComboBoxTrussType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTrussType.SelectedIndexChanged
        RefreshTrussTypeMode(sender)
        Calculate()
    End Sub

    Private Sub ButtonUpdateSplitMiddleFromLine_Click(sender As Object, e As EventArgs) Handles ButtonUpdateSplitMiddleFromLine.Click
        'Get values from dialog
        Tallenex.Gui.GuiControlValues.GetControlValues(Me.m_config, Me.m_configCorrelation)

        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.ExitCode = ExitCodes.UpdateMiddleSplitFromLine
        Me.Close()
    End Sub

    Private Sub CheckBoxSplitMiddle_Click(sender As Object, e As EventArgs) Handles CheckBoxSplitMiddle.Click
        RefreshConfiguration(sender)
    End Sub

#End Region

    'F1 pressed
    Private Sub FormModifyTruss_HelpRequested(sender As Object,
                                              hlpevent As HelpEventArgs) _
        Handles Me.HelpRequested
        ' F1 on the form opens help through EHelpF1.
        EHelpF1.OpenHelp()
    End Sub

    ''' <summary>
    ''' Each web-profile row is hidden in its own Try, so an exception in one row still lets the
    ''' later rows run. The Is Nothing checks skip controls that were never created.
    ''' </summary>
    Private Sub HideWebProfileRows()
        Try
            If Not Me.LabelWebProfile1 Is Nothing Then Me.LabelWebProfile1.Visible = False
            If Not Me.ComboBoxWebProfile1Left Is Nothing Then Me.ComboBoxWebProfile1Left.Visible = False
            If Not Me.ComboBoxWebProfile1Middle Is Nothing Then Me.ComboBoxWebProfile1Middle.Visible = False
            If Not Me.ComboBoxWebProfile1Right Is Nothing Then Me.ComboBoxWebProfile1Right.Visible = False
        Catch ex As Exception

        End Try
        Try
            If Not Me.LabelWebProfile2 Is Nothing Then Me.LabelWebProfile2.Visible = False
            If Not Me.ComboBoxWebProfile2Left Is Nothing Then Me.ComboBoxWebProfile2Left.Visible = False
            If Not Me.ComboBoxWebProfile2Right Is Nothing Then Me.ComboBoxWebProfile2Right.Visible = False
        Catch ex As Exception

        End Try
        Try
            If Not Me.LabelWebProfile3 Is Nothing Then Me.LabelWebProfile3.Visible = False
            If Not Me.ComboBoxWebProfile3Left Is Nothing Then Me.ComboBoxWebProfile3Left.Visible = False
            If Not Me.ComboBoxWebProfile3Right Is Nothing Then Me.ComboBoxWebProfile3Right.Visible = False
        Catch ex As Exception

        End Try
    End Sub

#Region "Enumerations"

    ''' <summary>
    ''' Types of exit
    ''' </summary>
    Friend Enum ExitCodes
        ''' <summary>
        ''' Undefined is the default value 0 that ExitCode holds until a button sets it; the members
        ''' take the values 0 to 6 in order.
        ''' </summary>
        [Undefined]
        [Close]
        [UpdateMiddleSplitFromLine]
        [UpdateSupportLeftFromLine]
        [UpdateSupportRightFromLine]
        [UpdateTrussFromRoof]
        [UpdateRidgeFromLine]
    End Enum

#End Region

End Class
