' Keeps the truss dialog's controls consistent with the chosen mode and options: it toggles
' Enabled, ReadOnly and Visible, and puts values back from m_config where an option is turned off.
' RefreshTrussTypeMode is the broadest entry point. It calls RefreshNewFamilyName,
' RefreshConfiguration and RefreshWebProfilesVisibility in that order, and RefreshConfiguration
' and the SpecialMultitype branch of RefreshWebProfilesVisibility each end by calling Calculate.
' Shared state is m_config, m_group, m_trussTypesParams, m_loaded and
' m_trussTypeFamilyNameConstPart, and nothing here runs until m_config is set.
Imports Tallenex.Gui
Imports Tallenex.Mui.Forms
Imports Tallenex.Revit.Libs
Imports System.Data.Common
Imports System.Windows.Forms

Partial Class FormModifyTruss
    Inherits MuiForm


    ''' <summary>
    ''' Decides which left/right web profile combo boxes are usable for SpecialMultitype trusses. It
    ''' does this by splitting Length into per-panel segment lengths, stored under "T"-suffixed
    ''' keys, and enabling only the segments with a real length.
    ''' </summary>
    Private Sub RefreshWebProfilesVisibility()
        ' Any missing prerequisite skips everything below, including HideWebProfileRows.
        If Not m_loaded Or m_config Is Nothing Or m_trussTypesParams Is Nothing Then Return
        If m_group = "SpecialMultitype" Then
            ' The panel count comes from m_trussTypesParams for the type selected in
            ' ComboBoxTrussType, so a type must be selected at this point.
            Dim Panels = CInt(m_trussTypesParams(ComboBoxTrussType.SelectedItem.ToString)("Panels"))
            Select Case Panels
                Case 4
                    ' The derived "T" values are written into tmpConfig, not into m_config.
                    Dim tmpConfig = Tallenex.Revit.Libs.MyDictionary.Copy(m_config)
                    ' The split point is SetLeftLength clamped to Length, or the midpoint when it
                    ' is not positive. For example, Length 10 with SetLeftLength 0 gives 5, and
                    ' with SetLeftLength 12 gives 10.
                    tmpConfig("SetLeftLengthT") = If(tmpConfig("SetLeftLength") > 0, If(tmpConfig("SetLeftLength") > tmpConfig("Length"), tmpConfig("Length"), tmpConfig("SetLeftLength")), tmpConfig("Length") / 2)
                    ' LengthLeft1 is clamped to the split point. When it is not positive, it falls
                    ' back to Length/2 rather than to the split point.
                    tmpConfig("LengthLeft1T") = If(tmpConfig("LengthLeft1") > 0, If(tmpConfig("LengthLeft1") > tmpConfig("SetLeftLengthT"), tmpConfig("SetLeftLengthT"), tmpConfig("LengthLeft1")), tmpConfig("Length") / 2)
                    ' The right side spans Length minus the split point. LengthRight1 is clamped
                    ' to that span, and a non-positive value becomes 0. The whole value is 0 when
                    ' the split sits at the far end.
                    tmpConfig("LengthRight1T") = If(tmpConfig("Length") - tmpConfig("SetLeftLengthT") > 0, If(tmpConfig("LengthRight1") > tmpConfig("Length") - tmpConfig("SetLeftLengthT"), tmpConfig("Length") - tmpConfig("SetLeftLengthT"), If(tmpConfig("LengthRight1") > 0, tmpConfig("LengthRight1"), 0)), 0)

                    ' The second segment on each side is whatever that side has left after the
                    ' first. For Length 10, split 5, LengthLeft1 3 and LengthRight1 0, this gives
                    ' Left2T 2 and Right2T 5, so every profile except 1Right is enabled.
                    tmpConfig("LengthLeft2T") = If(tmpConfig("SetLeftLengthT") - tmpConfig("LengthLeft1T") > 0, tmpConfig("SetLeftLengthT") - tmpConfig("LengthLeft1T"), 0)
                    tmpConfig("LengthRight2T") = If(tmpConfig("Length") - tmpConfig("SetLeftLengthT") - tmpConfig("LengthRight1T") > 0, tmpConfig("Length") - tmpConfig("SetLeftLengthT") - tmpConfig("LengthRight1T"), 0)

                    ' A segment counts as present only above 0.01, which stops rounding residue
                    ' from enabling a combo box.
                    ComboBoxWebProfile1Left.Enabled = tmpConfig("LengthLeft1T") > 0.01
                    ComboBoxWebProfile1Right.Enabled = tmpConfig("LengthRight1T") > 0.01
                    ComboBoxWebProfile2Left.Enabled = tmpConfig("LengthLeft2T") > 0.01
                    ComboBoxWebProfile2Right.Enabled = tmpConfig("LengthRight2T") > 0.01


                Case 6
                    Dim tmpConfig = Tallenex.Revit.Libs.MyDictionary.Copy(m_config)
                    tmpConfig("SetLeftLengthT") = If(tmpConfig("SetLeftLength") > 0, If(tmpConfig("SetLeftLength") > tmpConfig("Length"), tmpConfig("Length"), tmpConfig("SetLeftLength")), tmpConfig("Length") / 2)
                    tmpConfig("LengthLeft1T") = If(tmpConfig("LengthLeft1") > 0, If(tmpConfig("LengthLeft1") > tmpConfig("SetLeftLengthT"), tmpConfig("SetLeftLengthT"), tmpConfig("LengthLeft1")), tmpConfig("Length") / 2)
                    tmpConfig("LengthRight1T") = If(tmpConfig("Length") - tmpConfig("SetLeftLengthT") > 0, If(tmpConfig("LengthRight1") > tmpConfig("Length") - tmpConfig("SetLeftLengthT"), tmpConfig("Length") - tmpConfig("SetLeftLengthT"), If(tmpConfig("LengthRight1") > 0, tmpConfig("LengthRight1"), 0)), 0)

                    ' With six panels, LengthLeft2 is kept only if it leaves room strictly to
                    ' spare on the left side. Otherwise the second segment takes all that remains
                    ' after the first. The right side on the next line follows the same rule.
                    tmpConfig("LengthLeft2T") = If(tmpConfig("SetLeftLengthT") - tmpConfig("LengthLeft1T") - tmpConfig("LengthLeft2") > 0, tmpConfig("LengthLeft2"), If(tmpConfig("SetLeftLengthT") - tmpConfig("LengthLeft1T") > 0, tmpConfig("SetLeftLengthT") - tmpConfig("LengthLeft1T"), 0))
                    tmpConfig("LengthRight2T") = If(tmpConfig("Length") - tmpConfig("SetLeftLengthT") - tmpConfig("LengthRight1T") - tmpConfig("LengthRight2") > 0, tmpConfig("LengthRight2"), If(tmpConfig("Length") - tmpConfig("SetLeftLengthT") - tmpConfig("LengthRight1T") > 0, tmpConfig("Length") - tmpConfig("SetLeftLengthT") - tmpConfig("LengthRight1T"), 0))
                    ' The third segment takes the remainder after the first two, so it is 0
                    ' whenever segment 2 absorbed the rest.
                    tmpConfig("LengthLeft3T") = If(tmpConfig("SetLeftLengthT") - tmpConfig("LengthLeft1T") - tmpConfig("LengthLeft2T") > 0, tmpConfig("SetLeftLengthT") - tmpConfig("LengthLeft1T") - tmpConfig("LengthLeft2T"), 0)
                    tmpConfig("LengthRight3T") = If(tmpConfig("Length") - tmpConfig("SetLeftLengthT") - tmpConfig("LengthRight1T") - tmpConfig("LengthRight2T") > 0, tmpConfig("Length") - tmpConfig("SetLeftLengthT") - tmpConfig("LengthRight1T") - tmpConfig("LengthRight2T"), 0)

                    ComboBoxWebProfile1Left.Enabled = tmpConfig("LengthLeft1T") > 0.01
                    ComboBoxWebProfile1Right.Enabled = tmpConfig("LengthRight1T") > 0.01

                    ComboBoxWebProfile2Left.Enabled = tmpConfig("LengthLeft2T") > 0.01
                    ComboBoxWebProfile3Left.Enabled = tmpConfig("LengthLeft3T") > 0.01
                    ComboBoxWebProfile2Right.Enabled = tmpConfig("LengthRight2T") > 0.01
                    ComboBoxWebProfile3Right.Enabled = tmpConfig("LengthRight3T") > 0.01

                ' Two- and three-panel types change no Enabled states here and only get the row
                ' visibility below.
                Case 2

                Case 3

            End Select
            ' The second profile row shows from four panels up, and the third row only from six.
            LabelWebProfile2.Visible = Panels >= 4
            ComboBoxWebProfile2Left.Visible = Panels >= 4
            ComboBoxWebProfile2Right.Visible = Panels >= 4

            LabelWebProfile3.Visible = Panels >= 6
            ComboBoxWebProfile3Left.Visible = Panels >= 6
            ComboBoxWebProfile3Right.Visible = Panels >= 6

            ' Calculate runs here only for the SpecialMultitype group.
            Calculate()
        End If

        ' Runs for every group once the early-return checks pass.
        HideWebProfileRows()

    End Sub

    ''' <summary>
    ''' Applies the change-type versus new-family mode. The sender tells apart a user unticking a
    ''' master checkbox from other refreshes, so sender must not be Nothing whenever
    ''' CheckBoxUpdateFamily or CheckBoxReplaceWithNewFamily is unchecked.
    ''' </summary>
    Private Sub RefreshTrussTypeMode(sender As Object)
        If m_config Is Nothing Then Return
        ComboBoxTrussType.Enabled = RadioButtonChangeType.Checked

        ' Outside change-type mode, the type selection is reset to the value stored in m_config.
        If RadioButtonChangeType.Checked = False Then
            Dim l As List(Of Control) = New List(Of Control) From {ComboBoxTrussType}
            GuiControlValues.SetControlValues(m_config, l, False, False)
        End If

        '"New Family Name""Custom Family Part"
        TextBoxNewFamilyNameCustomPart.ReadOnly = Not RadioButtonNewFamily.Checked
        CheckBoxUpdateFamily.Enabled = RadioButtonChangeType.Checked
        ' Update-type can only be chosen independently while update-family is off, because
        ' update-family implies it.
        CheckBoxUpdateType.Enabled = RadioButtonChangeType.Checked And CheckBoxUpdateFamily.Checked = False

        CheckBoxCreateAllTypes.Enabled = RadioButtonNewFamily.Checked
        CheckBoxReplaceWithNewFamily.Enabled = RadioButtonNewFamily.Checked
        CheckBoxUpdateTruss.Enabled = RadioButtonNewFamily.Checked And CheckBoxReplaceWithNewFamily.Checked = False
        ' Ticking update-family forces update-type on. Only unticking update-family itself clears
        ' update-type; other senders leave it as the user set it. Replace-with-new-family and
        ' update-truss below are paired the same way.
        If CheckBoxUpdateFamily.Checked Then
            CheckBoxUpdateType.Checked = True
        Else
            If sender.Equals(CheckBoxUpdateFamily) Then
                CheckBoxUpdateType.Checked = False
            End If
        End If

        If CheckBoxReplaceWithNewFamily.Checked Then
            CheckBoxUpdateTruss.Checked = True
        Else
            If sender.Equals(CheckBoxReplaceWithNewFamily) Then
                CheckBoxUpdateTruss.Checked = False
            End If
        End If

        If RadioButtonNewFamily.Checked And sender.Equals(RadioButtonNewFamily) Then TextBoxNewFamilyNameCustomPart.Focus()

        RefreshNewFamilyName(sender)
        RefreshConfiguration(sender)
        RefreshWebProfilesVisibility()

        'Text by type
        Try
            ' The fixed part of the family name is looked up from the selected type's group. Any
            ' exception is swallowed, which keeps the previous part.
            m_trussTypeFamilyNameConstPart = Tallenex.Revit.Libs.MyTrussTrussB.GetFamilyNamePartByGroup(Tallenex.Revit.Libs.MyTrussTrussB.GetTypeGroup(ComboBoxTrussType.SelectedItem.ToString))
            RefreshNewFamilyName(Nothing)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the full name as constant part, a space, then the custom part; for example "A" and
    ''' "B" give "A B".
    ''' </summary>
    Private Sub RefreshNewFamilyName(sender As Object)
        TextBoxNewFamilyName.Text = m_trussTypeFamilyNameConstPart & " " & TextBoxNewFamilyNameCustomPart.Text
    End Sub

    ''' <summary>
    ''' Derives ReadOnly/Enabled states for the geometry inputs from their checkboxes, mirrors
    ''' linked pitch values, then recalculates.
    ''' </summary>
    Private Sub RefreshConfiguration(sender As Object)
        If m_config Is Nothing Then Return
        TextBoxSplitMiddleDist.ReadOnly = CheckBoxSplitMiddle.Checked = False
        TextBoxSupportLeftDist.ReadOnly = CheckBoxSupportLeft.Checked = False
        TextBoxSupportRightDist.ReadOnly = CheckBoxSupportRight.Checked = False

        ' HipEnd trusses keep both pitches equal, and Jack trusses take the left pitch from the
        ' side or end pitch according to the radio button.
        If m_group = "HipEnd" Then TextBoxPitchRight.GuiValue = TextBoxPitchLeft.GuiValue
        If m_group = "Jack" Then
            If RadioButtonJackSide.Checked Then
                TextBoxPitchLeft.GuiValue = TextBoxPitchSide.GuiValue
            Else
                TextBoxPitchLeft.GuiValue = TextBoxPitchEnd.GuiValue
            End If
        End If
        TextBoxRidgeDist.ReadOnly = CheckBoxSetRidgeDist.Checked = False
        ' Overhang can be set manually only when neither end is cut. A cut end has its overhang
        ' forced to 0 and locked below.
        CheckBoxSetOverhang.Enabled = CheckBoxCutStart.Checked = False And CheckBoxCutEnd.Checked = False

        TextBoxOverhangStart.ReadOnly = (CheckBoxSetOverhang.Checked = False Or CheckBoxCutStart.Checked = True)
        TextBoxOverhangEnd.ReadOnly = (CheckBoxSetOverhang.Checked = False Or CheckBoxCutEnd.Checked = True)

        If CheckBoxCutStart.Checked Then
            CheckBoxSetOverhang.Checked = True
            TextBoxOverhangStart.GuiValue = 0
        End If

        If CheckBoxCutEnd.Checked Then
            CheckBoxSetOverhang.Checked = True
            TextBoxOverhangEnd.GuiValue = 0
        End If

        'Reset values to Default
        If CheckBoxSetOverhang.Checked = False Then
            ' With manual overhang off, the boxes go back to the "_Default" values in m_config.
            ' The end value is restored only while its box is visible.
            Dim d As New Dictionary(Of String, Control)
            d("OverhangStart_Default") = TextBoxOverhangStart
            If TextBoxOverhangEnd.Visible Then d("OverhangEnd_Default") = TextBoxOverhangEnd
            GuiControlValues.SetControlValues(m_config, d, False)
        End If

        ' Overhang framing needs an overhang above 0.01. Otherwise the checkbox is both disabled
        ' and cleared, so no stale tick remains.
        If (TextBoxOverhangStart.GuiValue) < 0.01 Then
            CheckBoxOverhangFramingStart.Enabled = False
            CheckBoxOverhangFramingStart.Checked = False
        Else
            CheckBoxOverhangFramingStart.Enabled = True
        End If

        If (TextBoxOverhangEnd.GuiValue) < 0.01 Then
            CheckBoxOverhangFramingEnd.Enabled = False
            CheckBoxOverhangFramingEnd.Checked = False
        Else
            CheckBoxOverhangFramingEnd.Enabled = True
        End If

        ButtonCantileverSettings.Enabled = CheckBoxCantilever.Checked

        ' When an existing truss is changed or updated, the length is locked to the truss's
        ' current value in m_config.
        If RadioButtonChangeType.Checked Or (RadioButtonNewFamily.Checked And CheckBoxUpdateTruss.Checked = True) Then
            TextBoxLength.ReadOnly = True

            'Length is going back to current existing truss length
            Dim l As New List(Of Control) From {TextBoxLength}
            GuiControlValues.SetControlValues(m_config, l, False, False)
        Else
            TextBoxLength.ReadOnly = False
        End If


        'Cutting
        If LabelCut.Visible Then
            TextBoxCutStartAngle.ReadOnly = Not CheckBoxCutStart.Checked
            TextBoxCutEndAngle.ReadOnly = Not CheckBoxCutEnd.Checked

            ' Unchecking a cut restores that end's angle from m_config, so edits made while the
            ' cut was on are discarded.
            If Not (CheckBoxCutStart.Checked) Then
                'Restore to existing value
                Dim l As New List(Of Control) From {TextBoxCutStartAngle}
                GuiControlValues.SetControlValues(m_config, l, False, False)
            End If
            If Not (CheckBoxCutEnd.Checked) Then
                'Restore to existing value
                Dim l As New List(Of Control) From {TextBoxCutEndAngle}
                GuiControlValues.SetControlValues(m_config, l, False, False)
            End If
        End If

        ' Runs after all dependent values above are set, so the calculation sees the final
        ' overhang, length and angle values.
        Calculate()
    End Sub

End Class
