' Drives the opening, framing and frame-position controls of the dormer frame dialog. Refresh
' routines rebuild derived values, read-only states, labels and preview images from other
' controls, from the shared Config dictionary and from the level lookup m_levelList. Each option
' group of checkboxes acts as a single choice: every CheckedChanged handler first runs a ReCheck
' routine that unchecks the other boxes, then calls the matching refresh routine, which relies on
' the corrected states. Pick buttons store a pick name in Pick and close the form with
' DialogResult.Retry, which a caller can tell apart from OK and Cancel. OK and the opening pick
' validate first and copy control values into Config through configCorrelation.
Imports Tallenex.Gui
Imports Tallenex.Mui

Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

#Region "Refresh procedures"

    ''' <summary>
    ''' Copies the selected level into the opening label. An empty level combo means there is
    ''' nothing to show, so the label is left as it is.
    ''' </summary>
    Private Sub RefreshOpeningLevel()
        If ComboBoxFrameLevel.Items.Count = 0 Then
            Exit Sub
        End If
        LabelOpeningLevelFromLevel.Text = ComboBoxFrameLevel.SelectedItem
    End Sub
    ''' <summary>
    ''' Same as RefreshOpeningLevel, but for the label on the by-pick side.
    ''' </summary>
    Private Sub RefreshOpeningPickLevel()
        If ComboBoxFrameLevel.Items.Count = 0 Then
            Exit Sub
        End If
        LabelOpeningLevelByPick.Text = ComboBoxFrameLevel.SelectedItem
    End Sub
    ''' <summary>
    ''' Links three head values: by-pick (picked top Z relative to the level), from-level (relative
    ''' to the level) and head height (relative to the frame, from-level minus frame offset).
    ''' Example: top Z 3.0 and level elevation 0.5 give by-pick 2.5; fix 0.1 gives from-level 2.6;
    ''' frame offset 0.3 gives head height 2.3.
    ''' </summary>
    Private Sub RefreshOpeningHeadHeight()
        ' The guard is needed because the pick step below looks up the selected level in
        ' m_levelList.
        If ComboBoxFrameLevel.Items.Count = 0 Then
            Exit Sub
        End If

        'aggiorna ReadOnly
        TextBoxOpeningHeadHeight.ReadOnly = RadioButtonOpeningTypeNone.Checked Or Not CheckBoxOpeningHeadHeightManual.Checked
        ' Only the box that matches the checked mode can be edited, and an opening type of None
        ' locks all of them.
        TextBoxOpeningHeadHeightFromLevel.ReadOnly = RadioButtonOpeningTypeNone.Checked Or Not CheckBoxOpeningHeadHeightFromLevel.Checked
        TextBoxOpeningHeadHeightFix.ReadOnly = RadioButtonOpeningTypeNone.Checked Or Not CheckBoxOpeningHeadHeightByPick.Checked
        CheckBoxOpeningHeadHeightManual.Enabled = Not RadioButtonOpeningTypeNone.Checked
        CheckBoxOpeningHeadHeightFromLevel.Enabled = Not RadioButtonOpeningTypeNone.Checked
        ' By-pick can only be chosen after an element has been picked, so the flag stored in
        ' Config is combined with the opening-type check.
        CheckBoxOpeningHeadHeightByPick.Enabled = Not RadioButtonOpeningTypeNone.Checked And Config("OpeningPickElementPicked")

        'se scelto pick aggiorna valori pickati
        If Config("OpeningPickElementPicked") Then
            ' Subtracting the level's project elevation turns the absolute picked Z into a height
            ' above the selected level.
            TextBoxOpeningHeadHeightByPick.GuiValue = Config("OpeningPickElementTopZ") - m_levelList(ComboBoxFrameLevel.SelectedItem).ProjectElevation
        Else
            TextBoxOpeningHeadHeightByPick.GuiValue = 0
        End If

        'possibile modifica da altezze
        If CheckBoxOpeningHeadHeightByPick.Checked Then
            ' The fix is an extra amount added to the picked height. If it is invalid, from-level
            ' is set to 0 so that no stale sum is left behind.
            If TextBoxOpeningHeadHeightFix.GuiCheck(False, False, False) Then
                TextBoxOpeningHeadHeightFromLevel.GuiValue = TextBoxOpeningHeadHeightByPick.GuiValue + TextBoxOpeningHeadHeightFix.GuiValue
            Else
                TextBoxOpeningHeadHeightFromLevel.GuiValue = 0
            End If
        End If
        ' By-pick mode has just written from-level above, so both modes derive head height from it
        ' here. This step must come after the by-pick step.
        If CheckBoxOpeningHeadHeightFromLevel.Checked Or CheckBoxOpeningHeadHeightByPick.Checked Then
            If TextBoxOpeningHeadHeightFromLevel.GuiCheck(False, False, False) And TextBoxFrameOffset.GuiCheck(False, False, False) Then
                TextBoxOpeningHeadHeight.GuiValue = TextBoxOpeningHeadHeightFromLevel.GuiValue - TextBoxFrameOffset.GuiValue
            Else
                TextBoxOpeningHeadHeight.GuiValue = 0
            End If
        End If

        'possibile modifica da altezza interna apertura
        If CheckBoxOpeningHeadHeightManual.Checked Then
            ' Manual mode works the other way round: the typed head height plus the frame offset
            ' gives from-level. Example: 2.3 + 0.3 = 2.6.
            If TextBoxOpeningHeadHeight.GuiCheck(False, False, False) And TextBoxFrameOffset.GuiCheck(False, False, False) Then
                TextBoxOpeningHeadHeightFromLevel.GuiValue = TextBoxOpeningHeadHeight.GuiValue + TextBoxFrameOffset.GuiValue
            Else
                TextBoxOpeningHeadHeightFromLevel.GuiValue = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Mirrors RefreshOpeningHeadHeight for the sill and uses the picked bottom Z in place of the
    ''' top Z.
    ''' </summary>
    Private Sub RefreshOpeningSillHeight()
        If ComboBoxFrameLevel.Items.Count = 0 Then
            Exit Sub
        End If

        'aggiorna ReadOnly
        TextBoxOpeningSillHeight.ReadOnly = RadioButtonOpeningTypeNone.Checked Or Not CheckBoxOpeningSillHeightManual.Checked
        TextBoxOpeningSillHeightFromLevel.ReadOnly = RadioButtonOpeningTypeNone.Checked Or Not CheckBoxOpeningSillHeightFromLevel.Checked
        TextBoxOpeningSillHeightFix.ReadOnly = RadioButtonOpeningTypeNone.Checked Or Not CheckBoxOpeningSillHeightByPick.Checked
        CheckBoxOpeningSillHeightManual.Enabled = Not RadioButtonOpeningTypeNone.Checked
        CheckBoxOpeningSillHeightFromLevel.Enabled = Not RadioButtonOpeningTypeNone.Checked
        CheckBoxOpeningSillHeightByPick.Enabled = Not RadioButtonOpeningTypeNone.Checked And Config("OpeningPickElementPicked")

        'se scelto pick aggiorna valori pickati
        If Config("OpeningPickElementPicked") Then
            ' Example: bottom Z 1.6 above a level at elevation 0.5 gives a by-pick sill of 1.1.
            TextBoxOpeningSillHeightByPick.GuiValue = Config("OpeningPickElementBottomZ") - m_levelList(ComboBoxFrameLevel.SelectedItem).ProjectElevation
        Else
            TextBoxOpeningSillHeightByPick.GuiValue = 0
        End If

        'possibile modifica da altezze
        If CheckBoxOpeningSillHeightByPick.Checked Then
            If TextBoxOpeningSillHeightFix.GuiCheck(False, False, False) Then
                TextBoxOpeningSillHeightFromLevel.GuiValue = TextBoxOpeningSillHeightByPick.GuiValue + TextBoxOpeningSillHeightFix.GuiValue
            Else
                TextBoxOpeningSillHeightFromLevel.GuiValue = 0
            End If
        End If
        If CheckBoxOpeningSillHeightFromLevel.Checked Or CheckBoxOpeningSillHeightByPick.Checked Then
            If TextBoxOpeningSillHeightFromLevel.GuiCheck(False, False, False) And TextBoxFrameOffset.GuiCheck(False, False, False) Then
                TextBoxOpeningSillHeight.GuiValue = TextBoxOpeningSillHeightFromLevel.GuiValue - TextBoxFrameOffset.GuiValue
            Else
                TextBoxOpeningSillHeight.GuiValue = 0
            End If
        End If

        'possibile modifica da altezza interna apertura
        If CheckBoxOpeningSillHeightManual.Checked Then
            If TextBoxOpeningSillHeight.GuiCheck(False, False, False) And TextBoxFrameOffset.GuiCheck(False, False, False) Then
                ' Manual sill plus frame offset gives the sill above the level, the inverse of the
                ' from-level step above.
                TextBoxOpeningSillHeightFromLevel.GuiValue = TextBoxOpeningSillHeight.GuiValue + TextBoxFrameOffset.GuiValue
            Else
                TextBoxOpeningSillHeightFromLevel.GuiValue = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' This one is guarded on Config rather than on the level combo, because no level is looked up
    ''' here. The by-pick distance is not recomputed; whatever TextBoxOpeningDistFromStartByPick
    ''' already holds is used.
    ''' </summary>
    Private Sub RefreshOpeningDistFromStart()
        If Config Is Nothing Then
            Exit Sub
        End If

        'aggiorna ReadOnly
        TextBoxOpeningDistFromStart.ReadOnly = RadioButtonOpeningTypeNone.Checked Or Not CheckBoxOpeningDistFromStartManual.Checked
        TextBoxOpeningDistFromStartFix.ReadOnly = RadioButtonOpeningTypeNone.Checked Or Not CheckBoxOpeningDistFromStartByPick.Checked
        CheckBoxOpeningDistFromStartManual.Enabled = Not RadioButtonOpeningTypeNone.Checked
        CheckBoxOpeningDistFromStartByPick.Enabled = Not RadioButtonOpeningTypeNone.Checked And Config("OpeningPickElementPicked")

        'possibile modifica da altezze
        If CheckBoxOpeningDistFromStartByPick.Checked Then
            ' Distance = picked distance + fix. Example: 1.2 + 0.05 = 1.25. An invalid fix gives
            ' 0.
            If TextBoxOpeningDistFromStartFix.GuiCheck(False, False, False) Then
                TextBoxOpeningDistFromStart.GuiValue = TextBoxOpeningDistFromStartByPick.GuiValue + TextBoxOpeningDistFromStartFix.GuiValue
            Else
                TextBoxOpeningDistFromStart.GuiValue = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as the distance: there is no from-level stage, and by-pick mode writes width =
    ''' picked width + fix.
    ''' </summary>
    Private Sub RefreshOpeningWidth()
        If ComboBoxFrameLevel.Items.Count = 0 Then
            Exit Sub
        End If

        'aggiorna ReadOnly
        TextBoxOpeningWidth.ReadOnly = RadioButtonOpeningTypeNone.Checked Or Not CheckBoxOpeningWidthManual.Checked
        TextBoxOpeningWidthFix.ReadOnly = RadioButtonOpeningTypeNone.Checked Or Not CheckBoxOpeningWidthByPick.Checked
        CheckBoxOpeningWidthManual.Enabled = Not RadioButtonOpeningTypeNone.Checked
        CheckBoxOpeningWidthByPick.Enabled = Not RadioButtonOpeningTypeNone.Checked And Config("OpeningPickElementPicked")

        'possibile modifica da altezze
        If CheckBoxOpeningWidthByPick.Checked Then
            If TextBoxOpeningWidthFix.GuiCheck(False, False, False) Then
                ' Example: a picked width of 0.9 and a fix of -0.1 give 0.8.
                TextBoxOpeningWidth.GuiValue = TextBoxOpeningWidthByPick.GuiValue + TextBoxOpeningWidthFix.GuiValue
            Else
                TextBoxOpeningWidth.GuiValue = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Opening height is head minus sill, both relative to the frame. Example: head 2.3 and sill
    ''' 0.8 give 1.5. If either value is invalid, the result is 0.
    ''' </summary>
    Private Sub RefreshOpeningHeight()
        If TextBoxOpeningHeadHeight.GuiCheck(False, False, False) And TextBoxOpeningSillHeight.GuiCheck(False, False, False) Then
            TextBoxOpeningHeight.GuiValue = TextBoxOpeningHeadHeight.GuiValue - TextBoxOpeningSillHeight.GuiValue
        Else
            TextBoxOpeningHeight.GuiValue = 0
        End If
    End Sub
    ''' <summary>
    ''' Each stud and sill plate depth is overwritten with the frame depth, so any value typed there
    ''' is replaced.
    ''' </summary>
    Private Sub RefreshOpeningDepths()
        TextBoxKingStudDepth.GuiValue = TextBoxFrameDepth.GuiValue
        TextBoxTrimmingStudDepth.GuiValue = TextBoxFrameDepth.GuiValue
        TextBoxJackStudDepth.GuiValue = TextBoxFrameDepth.GuiValue
        TextBoxSillPlateDepth.GuiValue = TextBoxFrameDepth.GuiValue
    End Sub

    'aggiorna immagine da_a config ingresso tra X parametro indice
    Private Sub RefreshLintelPlateConfiguration()
        ' An invalid configuration value leaves the current preview image unchanged.
        If Not TextBoxLintelPlateConfiguration.GuiCheck(False, False, False) Then
            Exit Sub
        End If
        Dim index As Integer = TextBoxLintelPlateConfiguration.GuiValue
        ' An index past the end of the image list also keeps the previous image.
        If index >= ImageListLintelConfig.Images.Count Then
            Exit Sub
        End If
        PictureBoxLintelPlateConfiguration.Image = ImageListLintelConfig.Images(index)
    End Sub
    ''' <summary>
    ''' Framing type 0 disables both stud options and clears them. Any other value enables them but
    ''' keeps their checked state. The value is read without a GuiCheck.
    ''' </summary>
    Private Sub RefreshFramingTypeCheckBoxes()
        If TextBoxFramingType.GuiValue = 0 Then
            CheckBoxExtendStudsToRafters.Enabled = False
            CheckBoxExtendStudsToRafters.Checked = False
            CheckBoxCutStudsForRafters.Enabled = False
            CheckBoxCutStudsForRafters.Checked = False
        Else
            CheckBoxExtendStudsToRafters.Enabled = True
            CheckBoxCutStudsForRafters.Enabled = True
        End If

    End Sub
    Private Sub RefreshFramingType()

        ' An index within the image list selects the preview image. Only the values 0, 1 and 2 set
        ' a label variant, so any other in-range index leaves the variant as it was.
        If TextBoxFramingType.GuiCheck(False, False, False) Then
            Dim index As Integer = TextBoxFramingType.GuiValue
            If index < ImageListFramingType.Images.Count Then
                PictureBoxFramingType.Image = ImageListFramingType.Images(index)

                Select Case index
                    Case 0
                        LabelFramingType.MuiVariant = "Panel"
                    Case 1
                        LabelFramingType.MuiVariant = "Frame"
                    Case 2
                        LabelFramingType.MuiVariant = "Set"
                End Select
            Else
                ' An out-of-range or invalid framing type falls back to the Panel variant.
                LabelFramingType.MuiVariant = "Panel"
            End If
        Else
            LabelFramingType.MuiVariant = "Panel"
        End If

    End Sub
    Private Sub RefreshFramingTypeTopPlateQuantity()

        If TextBoxFramingType.GuiCheck(False, False, False) Then
            ' CInt rounds the value. Types 0 and 2 get one top plate and type 1 gets none. Any
            ' other valid value leaves the quantity unchanged, while an invalid value sets it to
            ' 0.
            Select Case CInt(TextBoxFramingType.GuiValue)
                Case 0
                    TextBoxTopPlateQuantity.GuiValue = 1
                Case 1
                    TextBoxTopPlateQuantity.GuiValue = 0
                Case 2
                    TextBoxTopPlateQuantity.GuiValue = 1
            End Select
        Else
            TextBoxTopPlateQuantity.GuiValue = 0
        End If

    End Sub
    Private Sub RefreshFramingTypeDepths()
        ' These take the depth from TextBoxFrameDepthView, whereas RefreshOpeningDepths uses
        ' TextBoxFrameDepth.
        TextBoxVerticalStudDepth.GuiValue = TextBoxFrameDepthView.GuiValue
        TextBoxTopPlateDepth.GuiValue = TextBoxFrameDepthView.GuiValue
        TextBoxBottomPlateDepth.GuiValue = TextBoxFrameDepthView.GuiValue
    End Sub

#End Region

#Region "Form procedures"

    'Event handlers

    'Finestra pianta - bottoni
    Private Sub ButtonFramePickBeamPosition1_Click(sender As Object, e As EventArgs) Handles ButtonFramePickBeamPosition1.Click
        ' Every frame pick button follows the same sequence: record which point to pick in Pick,
        ' set Retry, and close. Config is not updated on this path.
        Pick = "FramePickBeamPosition1"
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub
    Private Sub ButtonFramePickBeamPosition2_Click(sender As Object, e As EventArgs) Handles ButtonFramePickBeamPosition2.Click
        Pick = "FramePickBeamPosition2"
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub
    ''' <summary>
    ''' The four pitch buttons differ only in the corner name stored in Pick.
    ''' </summary>
    Private Sub ButtonFramePickPitchTopLeft_Click(sender As Object, e As EventArgs) Handles ButtonFramePickPitchTopLeft.Click
        Pick = "FramePickPitchTopLeft"
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub
    Private Sub ButtonFramePickPitchBottomLeft_Click(sender As Object, e As EventArgs) Handles ButtonFramePickPitchBottomLeft.Click
        Pick = "FramePickPitchBottomLeft"
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub
    Private Sub ButtonFramePickPitchTopRight_Click(sender As Object, e As EventArgs) Handles ButtonFramePickPitchTopRight.Click
        Pick = "FramePickPitchTopRight"
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub
    Private Sub ButtonFramePickPitchBottomRight_Click(sender As Object, e As EventArgs) Handles ButtonFramePickPitchBottomRight.Click
        Pick = "FramePickPitchBottomRight"
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub
    Private Sub ButtonOpeningPick_Click(sender As Object, e As EventArgs) Handles ButtonOpeningPick.Click
        ' The opening pick needs a valid form first, because the current control values are
        ' written into Config before the form closes.
        If Not CheckFormComplete() Then
            Exit Sub
        End If

        ' configCorrelation maps controls to Config keys. Writing them here saves the entered
        ' values, and the Config pick flags are read later by the opening refresh routines.
        GuiControlValues.GetControlValues(Me.Config, configCorrelation)
        Pick = "OpeningPickElement"
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True only when every control passes GuiCheckAll and, in insert mode, a beam-pick
    ''' position is chosen. On failure it shows the user what to fix.
    ''' </summary>
    Private Function CheckFormComplete() As Boolean

        'controllo validità dati
        If Not GuiCheckAll(True, False, False) Then
            Return False
        End If

        ' In insert mode, a beam-pick position box must be both enabled and checked; a manual
        ' position is not enough. AndAlso skips the check outside insert mode.
        If m_insertMode AndAlso Not ((CheckBoxFramePositionByPickBeam1.Enabled And CheckBoxFramePositionByPickBeam1.Checked) Or
                                    (CheckBoxFramePositionByPickBeam2.Enabled And CheckBoxFramePositionByPickBeam2.Checked)) Then
            ' The position tab is selected and the pick button focused before the error appears,
            ' so the user lands on the control that needs attention.
            TabControlMain.SelectTab(TabPagePosition)
            ButtonFramePickBeamPosition1.Focus()
            MuiMessageBox.ShowError("Error_DormerFramePickBeamForPosition", "Pick beam for frame position.", Nothing, Nothing, False)
            Return False
        End If

        Return True
    End Function

    'bottoni principali
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        If Not CheckFormComplete() Then
            Exit Sub
        End If
        ' The frame symbol is looked up by family text and then by type text in the nested
        ' m_FrameTypes table, so both combos need a selection at this point.
        SourceSymbol = m_FrameTypes(ComboBoxFrameFamily.SelectedItem.ToString)(ComboBoxFrameType.SelectedItem.ToString)
        ' Config is written only after validation, and before DialogResult is set.
        GuiControlValues.GetControlValues(Me.Config, configCorrelation)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' Cancel closes without writing any control values into Config.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    'Finestra telaio - Famiglia
    Private Sub ComboBoxFrameFamily_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFrameFamily.SelectedIndexChanged
        ' A family change first refreshes the type list and then the values that depend on it,
        ' ending with the opening panel.
        RefreshFrameTypes()
        RefreshFramePitches()
        RefreshFramePitchesOrientation()
        RefreshFramePositionHeight()
        RefreshOpeningPanel()
    End Sub

    'rinseriamento stato per i checkbox rispetto mutua esclusività
    Private Sub ReCheckCheckBox(ByVal sender As CheckBox, ByVal checkbx As CheckBox, Optional ByVal allowDisabled As Boolean = False)
        ' Leaves checkbx checked only if it was checked, it is the sender (matched by Name), and
        ' it is enabled or allowDisabled is set. Example: with A as sender, B becomes unchecked. A
        ' itself stays checked unless it is disabled and allowDisabled is False.
        checkbx.Checked = checkbx.Checked And checkbx.Name = sender.Name And (checkbx.Enabled Or allowDisabled)
    End Sub

    'Finestra telaio - Orientamento

    Private Sub TextBoxFramePitchTopLeft_GuiValueChanged(ByVal Sender As Control, ByVal e As EventArgs) Handles TextBoxFramePitchTopLeft.GuiValueChanged
        ' A change to the top-left pitch recomputes the frame pitches.
        RefreshFramePitches()
    End Sub
    Private Sub ReCheckCheckBoxesFrameOrientation(ByVal sender As CheckBox)
        ' Only a newly checked box clears its partner. There is no fallback, so both orientation
        ' options may end up unchecked.
        If Not sender.Checked Then
            Exit Sub
        End If
        ReCheckCheckBox(sender, CheckBoxFrameOrientationByPickPitchTopLeft, False)
        ReCheckCheckBox(sender, CheckBoxFrameOrientationByPickPitchBottomLeft, False)
    End Sub
    Private Sub CheckBoxFrameOrientationByPickBeamPitchTop_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameOrientationByPickPitchTopLeft.CheckedChanged
        ' sender is passed as Object to a CheckBox parameter, which relies on VB's implicit
        ' conversion.
        ReCheckCheckBoxesFrameOrientation(sender)
        RefreshFramePitchesOrientation()
    End Sub
    Private Sub CheckBoxFrameOrientationByPickBeamPitchBottom_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameOrientationByPickPitchBottomLeft.CheckedChanged
        ReCheckCheckBoxesFrameOrientation(sender)
        RefreshFramePitchesOrientation()
    End Sub

    'Finestra telaio - Posizione

    Private Sub ReCheckCheckBoxesFramePosition(ByVal sender As CheckBox)
        ' In insert mode, beam-pick 1 may stay checked even while disabled, because m_insertMode
        ' is passed as allowDisabled.
        If sender.Checked Then
            ReCheckCheckBox(sender, CheckBoxFramePositionManual, False)
            ReCheckCheckBox(sender, CheckBoxFramePositionByPickBeam1, m_insertMode)
            ReCheckCheckBox(sender, CheckBoxFramePositionByPickBeam2, False)
        End If
        ' Unchecking a box here raises that box's own CheckedChanged, which comes back into this
        ' routine. The fallback then re-checks a default so that the group is never empty:
        ' beam-pick 1 in insert mode, Manual otherwise.
        If Not CheckBoxFramePositionManual.Checked And Not CheckBoxFramePositionByPickBeam1.Checked And Not CheckBoxFramePositionByPickBeam2.Checked Then
            If Not m_insertMode Then
                CheckBoxFramePositionManual.Checked = True
            Else
                CheckBoxFramePositionByPickBeam1.Checked = True
            End If
        End If
    End Sub
    Private Sub CheckBoxFramePositionManual_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFramePositionManual.CheckedChanged
        ' The exclusivity fix runs before the refreshes, so the combo and the position read a
        ' single active mode.
        ReCheckCheckBoxesFramePosition(sender)
        RefreshFramePositionCombo()
        RefreshFramePosition()
    End Sub
    Private Sub CheckBoxFramePositionByPickBeam1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFramePositionByPickBeam1.CheckedChanged
        ReCheckCheckBoxesFramePosition(sender)
        RefreshFramePositionCombo()
        RefreshFramePosition()
    End Sub
    Private Sub CheckBoxFramePositionByPickBeam2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFramePositionByPickBeam2.CheckedChanged
        ReCheckCheckBoxesFramePosition(sender)
        RefreshFramePositionCombo()
        RefreshFramePosition()
    End Sub

    'Finestra telaio - Quota
    Private Sub ReCheckCheckBoxesFrameLevel(ByVal sender As CheckBox)
        ' The level, offset, length, height and girder-offset groups all follow the same rule: a
        ' checked box clears the others, and Manual is the fallback.
        If sender.Checked Then
            ReCheckCheckBox(sender, CheckBoxFrameLevelManual, False)
            ReCheckCheckBox(sender, CheckBoxFrameLevelByPickBeam1, False)
            ReCheckCheckBox(sender, CheckBoxFrameLevelByPickBeam2, False)
        End If
        ' Manual is re-checked when nothing is checked, so clicking Manual off only turns it back
        ' on.
        If Not CheckBoxFrameLevelManual.Checked And Not CheckBoxFrameLevelByPickBeam1.Checked And Not CheckBoxFrameLevelByPickBeam2.Checked Then
            CheckBoxFrameLevelManual.Checked = True
        End If
    End Sub
    Private Sub CheckBoxFrameLevelManual_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameLevelManual.CheckedChanged
        ReCheckCheckBoxesFrameLevel(sender)
        ' RefreshFramePositionLevel runs after the group has settled on one mode.
        RefreshFramePositionLevel()
    End Sub
    Private Sub CheckBoxFrameLevelByPickBeam1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameLevelByPickBeam1.CheckedChanged
        ReCheckCheckBoxesFrameLevel(sender)
        RefreshFramePositionLevel()
    End Sub
    Private Sub CheckBoxFrameLevelByPickBeam2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameLevelByPickBeam2.CheckedChanged
        ReCheckCheckBoxesFrameLevel(sender)
        RefreshFramePositionLevel()
    End Sub

    'Finestra telaio - Offset
    Private Sub ReCheckCheckBoxesFrameOffset(ByVal sender As CheckBox)
        If sender.Checked Then
            ReCheckCheckBox(sender, CheckBoxFrameOffsetManual, False)
            ReCheckCheckBox(sender, CheckBoxFrameOffsetByPickBeam1, False)
            ReCheckCheckBox(sender, CheckBoxFrameOffsetByPickBeam2, False)
        End If
        If Not CheckBoxFrameOffsetManual.Checked And Not CheckBoxFrameOffsetByPickBeam1.Checked And Not CheckBoxFrameOffsetByPickBeam2.Checked Then
            CheckBoxFrameOffsetManual.Checked = True
        End If
    End Sub
    Private Sub CheckBoxFrameOffsetManual_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameOffsetManual.CheckedChanged
        ReCheckCheckBoxesFrameOffset(sender)
        ' Each offset checkbox handler ends by recomputing the frame position offset.
        RefreshFramePositionOffset()
    End Sub
    Private Sub CheckBoxFrameOffsetByPickBeam1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameOffsetByPickBeam1.CheckedChanged
        ReCheckCheckBoxesFrameOffset(sender)
        RefreshFramePositionOffset()
    End Sub
    Private Sub CheckBoxFrameOffsetByPickBeam2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameOffsetByPickBeam2.CheckedChanged
        ReCheckCheckBoxesFrameOffset(sender)
        RefreshFramePositionOffset()
    End Sub

    'Finestra telaio - Larghezza
    Private Sub ReCheckCheckBoxesFrameLength(ByVal sender As CheckBox)
        If sender.Checked Then
            ReCheckCheckBox(sender, CheckBoxFrameLengthManual, False)
            ReCheckCheckBox(sender, CheckBoxFrameLengthByPickBeam1, False)
            ReCheckCheckBox(sender, CheckBoxFrameLengthByPickBeam2, False)
        End If
        If Not CheckBoxFrameLengthManual.Checked And Not CheckBoxFrameLengthByPickBeam1.Checked And Not CheckBoxFrameLengthByPickBeam2.Checked Then
            CheckBoxFrameLengthManual.Checked = True
        End If
    End Sub
    Private Sub CheckBoxFrameLengthManual_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameLengthManual.CheckedChanged
        ReCheckCheckBoxesFrameLength(sender)
        ' The length combo is refreshed before the length value, and the value reads the combo.
        RefreshFramePositionLengthCombo()
        RefreshFramePositionLength()
    End Sub
    Private Sub CheckBoxFrameLengthByPickBeam1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameLengthByPickBeam1.CheckedChanged
        ReCheckCheckBoxesFrameLength(sender)
        RefreshFramePositionLengthCombo()
        RefreshFramePositionLength()
    End Sub
    Private Sub CheckBoxFrameLengthByPickBeam2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameLengthByPickBeam2.CheckedChanged
        ReCheckCheckBoxesFrameLength(sender)
        RefreshFramePositionLengthCombo()
        RefreshFramePositionLength()
    End Sub

    'Finestra telaio - Altezza
    Private Sub ReCheckCheckBoxesFrameHeight(ByVal sender As CheckBox)
        If sender.Checked Then
            ReCheckCheckBox(sender, CheckBoxFrameHeightManual, False)
            ReCheckCheckBox(sender, CheckBoxFrameHeightByPickBeam1, False)
            ReCheckCheckBox(sender, CheckBoxFrameHeightByPickBeam2, False)
        End If
        If Not CheckBoxFrameHeightManual.Checked And Not CheckBoxFrameHeightByPickBeam1.Checked And Not CheckBoxFrameHeightByPickBeam2.Checked Then
            CheckBoxFrameHeightManual.Checked = True
        End If
    End Sub
    Private Sub CheckBoxFrameHeightManual_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameHeightManual.CheckedChanged
        ReCheckCheckBoxesFrameHeight(sender)
        ' The height checkboxes only trigger RefreshFramePositionHeight.
        RefreshFramePositionHeight()
    End Sub
    Private Sub CheckBoxFrameHeightByPickBeam1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameHeightByPickBeam1.CheckedChanged
        ReCheckCheckBoxesFrameHeight(sender)
        RefreshFramePositionHeight()
    End Sub
    Private Sub CheckBoxFrameHeightByPickBeam2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameHeightByPickBeam2.CheckedChanged
        ReCheckCheckBoxesFrameHeight(sender)
        RefreshFramePositionHeight()
    End Sub

    'Finestra telaio - Trave
    Private Sub ReCheckCheckBoxesFrameGirderOffset(ByVal sender As CheckBox)
        If sender.Checked Then
            ReCheckCheckBox(sender, CheckBoxFrameGirderOffsetManual, False)
            ReCheckCheckBox(sender, CheckBoxFrameGirderOffsetByPickBeam1, False)
            ReCheckCheckBox(sender, CheckBoxFrameGirderOffsetByPickBeam2, False)
        End If
        If Not CheckBoxFrameGirderOffsetManual.Checked And Not CheckBoxFrameGirderOffsetByPickBeam1.Checked And Not CheckBoxFrameGirderOffsetByPickBeam2.Checked Then
            CheckBoxFrameGirderOffsetManual.Checked = True
        End If
    End Sub
    Private Sub CheckBoxFrameGirderOffsetManual_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameGirderOffsetManual.CheckedChanged
        ReCheckCheckBoxesFrameGirderOffset(sender)
        ' The girder-offset checkboxes only trigger RefreshFramePositionGirderOffset.
        RefreshFramePositionGirderOffset()
    End Sub
    Private Sub CheckBoxFrameGirderOffsetByPickBeam1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameGirderOffsetByPickBeam1.CheckedChanged
        ReCheckCheckBoxesFrameGirderOffset(sender)
        RefreshFramePositionGirderOffset()
    End Sub
    Private Sub CheckBoxFrameGirderOffsetByPickBeam2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFrameGirderOffsetByPickBeam2.CheckedChanged
        ReCheckCheckBoxesFrameGirderOffset(sender)
        RefreshFramePositionGirderOffset()
    End Sub

    'Finestra telaio - cambiamento Quota
    Private Sub ComboBoxFrameLevel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFrameLevel.SelectedIndexChanged
        ' A level change updates the values that depend on the level, plus both opening level
        ' labels.
        RefreshFramePositionOffset()
        RefreshFramePositionHeight()
        RefreshOpeningLevel()
        RefreshOpeningPickLevel()
    End Sub

    'Finestra telaio - cambiamento offset
    Private Sub TextBoxFrameOffset_GuiValueChanged(ByVal Sender As Control, ByVal e As EventArgs) Handles TextBoxFrameOffset.GuiValueChanged
        ' Head and sill heights both subtract the frame offset, so an offset change recomputes
        ' them as well as the frame height.
        RefreshFramePositionHeight()
        RefreshOpeningHeadHeight()
        RefreshOpeningSillHeight()
    End Sub

    'Finestra telaio - cambiamento posizione Lunghezza
    Private Sub ComboBoxFrameLengthByPickBeamFix_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFrameLengthByPickBeamFix.SelectedIndexChanged
        ' Changing the fix combo re-applies it to the frame length.
        RefreshFramePositionLength()
    End Sub

    'Finestra telaio - cambiamento posizione altezza
    Private Sub ComboBoxFrameHeightByPickBeamType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFrameHeightByPickBeamType.SelectedIndexChanged
        ' Changing the beam type recomputes the frame height.
        RefreshFramePositionHeight()
    End Sub

    'Finestra telaio - cambiamento posizione lunghezza modifica fix
    Private Sub TextBoxFrameLengthByPickBeamFix_GuiValueChanged(ByVal Sender As Control, ByVal e As EventArgs) Handles TextBoxFrameLengthByPickBeamFix.GuiValueChanged
        RefreshFramePositionLength()
    End Sub

    'Finestra telaio - cambiamento posizione altezza modifica fix
    Private Sub TextBoxFrameHeightByPickBeamFix_GuiValueChanged(ByVal Sender As Control, ByVal e As EventArgs) Handles TextBoxFrameHeightByPickBeamFix.GuiValueChanged
        RefreshFramePositionHeight()
    End Sub

    Private Sub TextBoxFrameDepthView_GuiValueChanged(ByVal Sender As Control, ByVal e As EventArgs) Handles TextBoxFrameDepthView.GuiValueChanged
        ' The frame length is recomputed whenever the depth view value changes.
        RefreshFramePositionLength()
    End Sub

    'Finestra telaio - apertura - quota testa
    Private Sub ReCheckCheckBoxesOpeningHeadHeight(ByVal sender As CheckBox)

        ' Manual passes allowDisabled True, so it stays checked even after an opening type of None
        ' has disabled it.
        If sender.Checked Then
            ReCheckCheckBox(sender, CheckBoxOpeningHeadHeightManual, True)
            ReCheckCheckBox(sender, CheckBoxOpeningHeadHeightFromLevel, False)
            ReCheckCheckBox(sender, CheckBoxOpeningHeadHeightByPick, False)
        End If

        ' When every head option is cleared, the group falls back to Manual, which raises Manual's
        ' CheckedChanged.
        If Not CheckBoxOpeningHeadHeightManual.Checked And
            Not CheckBoxOpeningHeadHeightFromLevel.Checked And
            Not CheckBoxOpeningHeadHeightByPick.Checked Then
            CheckBoxOpeningHeadHeightManual.Checked = True
        End If

    End Sub
    Private Sub CheckBoxOpeningHeadHeightManual_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOpeningHeadHeightManual.CheckedChanged
        ' The mode is fixed first, then head height is recomputed, then opening height. The
        ' opening height reads the new head value, so this order matters.
        ReCheckCheckBoxesOpeningHeadHeight(sender)
        RefreshOpeningHeadHeight()
        RefreshOpeningHeight()
    End Sub
    Private Sub CheckBoxOpeningHeadHeightFromLevel_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOpeningHeadHeightFromLevel.CheckedChanged
        ReCheckCheckBoxesOpeningHeadHeight(sender)
        RefreshOpeningHeadHeight()
        RefreshOpeningHeight()
    End Sub
    Private Sub CheckBoxOpeningHeadHeightByPick_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOpeningHeadHeightByPick.CheckedChanged
        ReCheckCheckBoxesOpeningHeadHeight(sender)
        RefreshOpeningHeadHeight()
        RefreshOpeningHeight()
    End Sub

#End Region

End Class
End Namespace
