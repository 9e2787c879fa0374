' Keeps the dormer frame form's opening and configuration controls consistent as the user edits
' them, and moves settings between the form, the shared Config object and Revit frame types. Each
' group of mode checkboxes (sill height, distance from start, width) is held to one choice and
' falls back to its manual mode. Every change to a mode or to its value box is followed by the
' Refresh calls that recompute dependent fields. Load and Save As go through Config: form values
' are captured with GetControlValues, merged with or written to the selected FamilySymbol, and
' pushed back by ReLoadFormFromConfig. The pick buttons store the form state in Config, name the
' pending pick in Pick and close the form with DialogResult.Retry.
Imports Tallenex.Gui
Imports Tallenex.Gui.Forms
Imports GalvoLio.Revit.Rafter.Controls
Imports GalvoLio.Revit.FramingExtensions4D
Imports Autodesk.Revit.DB

Namespace GalvoLio.Revit.Rafter.Forms
Partial Friend Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

#Region "Members"


#End Region

#Region "Method"
    ''' <summary>
    ''' Keeps the three sill height modes to a single choice. When sender becomes checked,
    ''' ReCheckCheckBox is applied to every box of the group, sender included. If no mode is checked
    ''' afterwards, for example because the user unticked the active one, Manual is re-checked. That
    ''' raises Manual's own CheckedChanged and re-enters this method. If Manual is disabled, the
    ''' group is left with nothing checked.
    ''' </summary>
    Private Sub ReCheckCheckBoxesOpeningSillHeight(sender As CheckBox)
        If sender.Checked Then
            ReCheckCheckBox(sender, Me.CheckBoxOpeningSillHeightManual, True)
            ReCheckCheckBox(sender, Me.CheckBoxOpeningSillHeightFromLevel, False)
            ReCheckCheckBox(sender, Me.CheckBoxOpeningSillHeightByPick, False)
        End If
        If Not Me.CheckBoxOpeningSillHeightManual.Checked And
            Not Me.CheckBoxOpeningSillHeightFromLevel.Checked And
            Not Me.CheckBoxOpeningSillHeightByPick.Checked Then
            If Me.CheckBoxOpeningSillHeightManual.Enabled Then
                Me.CheckBoxOpeningSillHeightManual.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' All three sill height modes share this sequence: the mode is settled first, then the sill
    ''' height is refreshed, then the opening height, so both refreshes see the final mode. When the
    ''' fallback re-checks Manual, the refreshes run once in Manual's nested handler and again here.
    ''' </summary>
    Private Sub CheckBoxOpeningSillHeightManual_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOpeningSillHeightManual.CheckedChanged
        ReCheckCheckBoxesOpeningSillHeight(CType(sender, CheckBox))
        RefreshOpeningSillHeight()
        RefreshOpeningHeight()
    End Sub

    Private Sub CheckBoxOpeningSillHeightFromLevel_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOpeningSillHeightFromLevel.CheckedChanged
        ReCheckCheckBoxesOpeningSillHeight(CType(sender, CheckBox))
        RefreshOpeningSillHeight()
        RefreshOpeningHeight()
    End Sub

    Private Sub CheckBoxOpeningSillHeightByPick_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOpeningSillHeightByPick.CheckedChanged
        ReCheckCheckBoxesOpeningSillHeight(CType(sender, CheckBox))
        RefreshOpeningSillHeight()
        RefreshOpeningHeight()
    End Sub

    ''' <summary>
    ''' Same single-choice rule as the sill height group, for the two distance-from-start modes,
    ''' with Manual as the fallback when neither is checked.
    ''' </summary>
    Private Sub ReCheckCheckBoxesOpeningDistFromStart(sender As CheckBox)
        If sender.Checked Then
            ReCheckCheckBox(sender, Me.CheckBoxOpeningDistFromStartManual, True)
            ReCheckCheckBox(sender, Me.CheckBoxOpeningDistFromStartByPick, False)
        End If
        If Not Me.CheckBoxOpeningDistFromStartManual.Checked And
            Not Me.CheckBoxOpeningDistFromStartByPick.Checked Then
            If Me.CheckBoxOpeningDistFromStartManual.Enabled Then
                Me.CheckBoxOpeningDistFromStartManual.Checked = True
            End If
        End If
    End Sub

    Private Sub CheckBoxOpeningDistFromStartManual_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOpeningDistFromStartManual.CheckedChanged
        ReCheckCheckBoxesOpeningDistFromStart(CType(sender, CheckBox))
        RefreshOpeningDistFromStart()
    End Sub

    Private Sub CheckBoxOpeningDistFromStartByPick_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOpeningDistFromStartByPick.CheckedChanged
        ReCheckCheckBoxesOpeningDistFromStart(CType(sender, CheckBox))
        RefreshOpeningDistFromStart()
    End Sub

    ''' <summary>
    ''' Same single-choice rule for the two width modes; Manual is re-checked when neither is
    ''' checked and Manual is enabled.
    ''' </summary>
    Private Sub ReCheckCheckBoxesOpeningWidth(sender As CheckBox)
        If sender.Checked Then
            ReCheckCheckBox(sender, Me.CheckBoxOpeningWidthManual, True)
            ReCheckCheckBox(sender, Me.CheckBoxOpeningWidthByPick, False)
        End If
        If Not Me.CheckBoxOpeningWidthManual.Checked And
            Not Me.CheckBoxOpeningWidthByPick.Checked Then
            If Me.CheckBoxOpeningWidthManual.Enabled Then
                Me.CheckBoxOpeningWidthManual.Checked = True
            End If

        End If

    End Sub

    Private Sub CheckBoxOpeningWidthManual_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOpeningWidthManual.CheckedChanged
        ReCheckCheckBoxesOpeningWidth(CType(sender, CheckBox))
        RefreshOpeningWidth()
    End Sub

    Private Sub CheckBoxOpeningWidthByPick_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOpeningWidthByPick.CheckedChanged
        ReCheckCheckBoxesOpeningWidth(CType(sender, CheckBox))
        RefreshOpeningWidth()
    End Sub

    ''' <summary>
    ''' A different opening level re-runs the head and sill height refreshes, head first.
    ''' </summary>
    Private Sub ComboBoxOpeningLevel_SelectedIndexChanged(sender As Object, e As EventArgs)
        RefreshOpeningHeadHeight()
        RefreshOpeningSillHeight()
    End Sub

    ''' <summary>
    ''' Each opening type button runs the same full refresh: panel and level first, then head and
    ''' sill heights, distance from start and width.
    ''' </summary>
    Private Sub RadioButtonOpeningTypeNone_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonOpeningTypeNone.CheckedChanged
        RefreshOpeningPanel()
        RefreshOpeningLevel()
        RefreshOpeningHeadHeight()
        RefreshOpeningSillHeight()
        RefreshOpeningDistFromStart()
        RefreshOpeningWidth()
    End Sub

    Private Sub RadioButtonOpeningTypeWindow_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonOpeningTypeWindow.CheckedChanged
        RefreshOpeningPanel()
        RefreshOpeningLevel()
        RefreshOpeningHeadHeight()
        RefreshOpeningSillHeight()
        RefreshOpeningDistFromStart()
        RefreshOpeningWidth()
    End Sub

    Private Sub RadioButtonOpeningTypeDoor_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonOpeningTypeDoor.CheckedChanged
        RefreshOpeningPanel()
        RefreshOpeningLevel()
        RefreshOpeningHeadHeight()
        RefreshOpeningSillHeight()
        RefreshOpeningDistFromStart()
        RefreshOpeningWidth()
    End Sub

    ''' <summary>
    ''' Each value box is paired with one mode: the Fix boxes with ByPick, the FromLevel boxes with
    ''' FromLevel, and the plain boxes with Manual. Edits in a box whose mode is not checked trigger
    ''' no refresh. For heights, the opening height is recomputed after the head or sill height.
    ''' </summary>
    Private Sub TextBoxOpeningHeadHeightFix_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxOpeningHeadHeightFix.GuiValueChanged
        If CheckBoxOpeningHeadHeightByPick.Checked Then
            RefreshOpeningHeadHeight()
            Call RefreshOpeningHeight()
        End If
    End Sub

    Private Sub TextBoxOpeningSillHeightFix_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxOpeningSillHeightFix.GuiValueChanged
        If CheckBoxOpeningSillHeightByPick.Checked Then
            RefreshOpeningSillHeight()
            Call RefreshOpeningHeight()
        End If
    End Sub

    Private Sub TextBoxOpeningHeadHeightFromLevel_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxOpeningHeadHeightFromLevel.GuiValueChanged
        If CheckBoxOpeningHeadHeightFromLevel.Checked Then
            RefreshOpeningHeadHeight()
            Call RefreshOpeningHeight()
        End If
    End Sub

    Private Sub TextBoxOpeningSillHeightFromLevel_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxOpeningSillHeightFromLevel.GuiValueChanged
        If CheckBoxOpeningSillHeightFromLevel.Checked Then
            RefreshOpeningSillHeight()
            Call RefreshOpeningHeight()
        End If
    End Sub

    Private Sub TextBoxOpeningDistFromStartFix_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxOpeningDistFromStartFix.GuiValueChanged
        If CheckBoxOpeningDistFromStartByPick.Checked Then
            RefreshOpeningDistFromStart()
        End If
    End Sub

    Private Sub TextBoxOpeningWidthFix_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxOpeningWidthFix.GuiValueChanged
        If CheckBoxOpeningWidthByPick.Checked Then
            RefreshOpeningWidth()
        End If
    End Sub

    ''' <summary>
    ''' Both combos are validated with Or rather than OrElse, so both GuiCheck calls run even when
    ''' the first fails. Current control values are written into Config before the type is read, so
    ''' any setting that DormerFrameLoadConfigFromType does not overwrite keeps the value shown on
    ''' the form. m_FrameTypes is indexed by family name, then by type name.
    ''' </summary>
    Private Sub ButtonLoad_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click

        If Me.ComboBoxFrameFamily.GuiCheck(False, False, False) = False Or Me.ComboBoxFrameType.GuiCheck(False, False, False) = False Then
            Exit Sub
        End If

        GuiControlValues.GetControlValues(Config, configCorrelation)
        DormerFrameLoadConfigFromType(m_FrameTypes(Me.ComboBoxFrameFamily.SelectedItem.ToString)(Me.ComboBoxFrameType.SelectedItem.ToString), Config)

        ReLoadFormFromConfig()

    End Sub

    ''' <summary>
    ''' Forces every manual mode checkbox on before Config is pushed into the controls. Each
    ''' assignment raises its group's CheckedChanged handlers and their refreshes before
    ''' SetControlValues applies Config.
    ''' </summary>
    Private Sub ReLoadFormFromConfig()

        Me.CheckBoxFrameLengthManual.Checked = True
        Me.CheckBoxFrameHeightManual.Checked = True
        Me.CheckBoxOpeningHeadHeightManual.Checked = True
        Me.CheckBoxOpeningSillHeightManual.Checked = True
        Me.CheckBoxOpeningDistFromStartManual.Checked = True
        Me.CheckBoxOpeningWidthManual.Checked = True

        GuiControlValues.SetControlValues(Config, configCorrelation, False, False)

    End Sub

    ''' <summary>
    ''' Saves the form into the selected frame type, but only after every control passes
    ''' GuiCheckAll. If a type comes back and the form is in insert mode, the type lists are rebuilt
    ''' and the returned type is selected by name. The same capture, load and reload sequence as
    ''' ButtonLoad_Click then brings the form in line with that type. When Nothing comes back, or
    ''' outside insert mode, the form is left as it is.
    ''' </summary>
    Private Sub ButtonSaveAs_Click(sender As Object, e As EventArgs) Handles ButtonSaveAs.Click

        If GuiCheckAll(True, False, False) = False Then
            Exit Sub
        End If

        GuiControlValues.GetControlValues(Config, configCorrelation)
        Dim t As FamilySymbol = DormerFrameCreateOrUpdateType(m_FrameTypes(Me.ComboBoxFrameFamily.SelectedItem.ToString)(Me.ComboBoxFrameType.SelectedItem.ToString), Config)
        If t IsNot Nothing Then
            If m_insertMode Then
                LoadFrameTypes()
                RefreshFrameTypes()
                Me.ComboBoxFrameType.SelectedItem = t.Name
                GuiControlValues.GetControlValues(Config, configCorrelation)
                DormerFrameLoadConfigFromType(m_FrameTypes(Me.ComboBoxFrameFamily.SelectedItem.ToString)(Me.ComboBoxFrameType.SelectedItem.ToString), Config)
                ReLoadFormFromConfig()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Purging is handed the three family members the form holds.
    ''' </summary>
    Private Sub ButtonPurge_Click(sender As Object, e As EventArgs) Handles ButtonPurge.Click

        DormerFramePurgeTypes(m_FamilyFrontDouble, m_FamilySideMono, m_FamilySideDouble)

    End Sub

    ''' <summary>
    ''' Manual counterpart of the Fix and FromLevel handlers above: head height first, then opening
    ''' height.
    ''' </summary>
    Private Sub TextBoxOpeningHeadHeight_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxOpeningHeadHeight.GuiValueChanged
        If CheckBoxOpeningHeadHeightManual.Checked Then
            RefreshOpeningHeadHeight()
            Call RefreshOpeningHeight()
        End If
    End Sub

    Private Sub TextBoxOpeningHeadHeight_TextChanged(sender As Object, e As EventArgs) Handles TextBoxOpeningHeadHeight.TextChanged
    End Sub

    Private Sub TextBoxOpeningHeadHeightFromLevel_TextChanged(sender As Object, e As EventArgs) Handles TextBoxOpeningHeadHeightFromLevel.TextChanged
    End Sub

    ''' <summary>
    ''' Manual sill height edits refresh the sill height, then the opening height.
    ''' </summary>
    Private Sub TextBoxOpeningSillHeight_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxOpeningSillHeight.GuiValueChanged
        If CheckBoxOpeningSillHeightManual.Checked Then
            RefreshOpeningSillHeight()
            Call RefreshOpeningHeight()
        End If
    End Sub

    ''' <summary>
    ''' Same head-then-sill refresh as the opening level combo.
    ''' </summary>
    Private Sub ComboBoxOpeningPickLevel_SelectedIndexChanged(sender As Object, e As EventArgs)
        RefreshOpeningHeadHeight()
        RefreshOpeningSillHeight()
    End Sub

    ''' <summary>
    ''' Enables each ridge distance box only while its checkbox is ticked. Checkbox events raised
    ''' while Config is still Nothing leave the boxes' Enabled state as it is.
    ''' </summary>
    Private Sub RefreshSetRidge()

        If Config IsNot Nothing Then
            Me.TextBoxSetRidgeTopDist.Enabled = CheckBoxSetRidgeTop.Checked
            Me.TextBoxSetRidgeBottomDist.Enabled = CheckBoxSetRidgeBottom.Checked
        End If

    End Sub

    Private Sub CheckBoxSetRidgeTop_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSetRidgeTop.CheckedChanged
        RefreshSetRidge()
    End Sub

    Private Sub CheckBoxSetRidgeTopManual_CheckedChanged(sender As Object, e As EventArgs)
        RefreshSetRidge()
    End Sub

    Private Sub CheckBoxSetRidgeBottom_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSetRidgeBottom.CheckedChanged
        RefreshSetRidge()
    End Sub

    Private Sub CheckBoxSetRidgeBottomManual_CheckedChanged(sender As Object, e As EventArgs)
        RefreshSetRidge()
    End Sub

    ''' <summary>
    ''' Front frames ignore justification. For other frames, index 0 ticks the mirror rafter
    ''' connections box and index 2 clears it. Any other index, such as 1, leaves the user's choice
    ''' unchanged.
    ''' </summary>
    Private Sub ComboBoxFrameJustification_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFrameJustification.SelectedIndexChanged
        If Me.m_IsFront Then
            Exit Sub
        End If

        Select Case ComboBoxFrameJustification.SelectedIndex
            Case 0
                CheckBoxMirrorRafterConnections.Checked = True
            Case 2
                CheckBoxMirrorRafterConnections.Checked = False
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' The checkboxes, top plate quantity and frame position height are refreshed after the framing
    ''' type itself, in that order.
    ''' </summary>
    Private Sub TextBoxFramingType_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxFramingType.GuiValueChanged
        RefreshFramingType()
        RefreshFramingTypeCheckBoxes()
        RefreshFramingTypeTopPlateQuantity()
        Call RefreshFramePositionHeight()
    End Sub

    ''' <summary>
    ''' Steps down by one only while the value is above the hard minimum. For example, with a
    ''' minimum of 1, a value of 3 becomes 2, and a value of 1 stays 1.
    ''' </summary>
    Private Sub ButtonFramingTypeLess_Click(sender As Object, e As EventArgs) Handles ButtonFramingTypeLess.Click
        If TextBoxFramingType.GuiValue > TextBoxFramingType.GuiHardMetricMin Then
            TextBoxFramingType.GuiValue -= 1.0
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the Less button: steps up by one only while the value is below the hard maximum.
    ''' </summary>
    Private Sub ButtonFramingTypeMore_Click(sender As Object, e As EventArgs) Handles ButtonFramingTypeMore.Click
        If TextBoxFramingType.GuiValue < TextBoxFramingType.GuiHardMetricMax Then
            TextBoxFramingType.GuiValue += 1.0
        End If
    End Sub

    ''' <summary>
    ''' The depth is copied into the view box first, then the framing type and opening depths are
    ''' recomputed.
    ''' </summary>
    Private Sub TextBoxFrameDepth_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxFrameDepth.GuiValueChanged
        TextBoxFrameDepthView.GuiValue = TextBoxFrameDepth.GuiValue
        RefreshFramingTypeDepths()
        RefreshOpeningDepths()
    End Sub

    Private Sub TextBoxLintelPlateConfiguration_GuiValueChanged(Sender As Control, e As EventArgs) Handles TextBoxLintelPlateConfiguration.GuiValueChanged
        RefreshLintelPlateConfiguration()
    End Sub

    ''' <summary>
    ''' Same one-step rule as the framing type buttons, applied to the lintel plate configuration.
    ''' </summary>
    Private Sub ButtonLintelPlateConfigurationLess_Click(sender As Object, e As EventArgs) Handles ButtonLintelPlateConfigurationLess.Click
        If TextBoxLintelPlateConfiguration.GuiValue > TextBoxLintelPlateConfiguration.GuiHardMetricMin Then
            TextBoxLintelPlateConfiguration.GuiValue -= 1.0
        End If
    End Sub

    Private Sub ButtonLintelPlateConfigurationMore_Click(sender As Object, e As EventArgs) Handles ButtonLintelPlateConfigurationMore.Click
        If TextBoxLintelPlateConfiguration.GuiValue < TextBoxLintelPlateConfiguration.GuiHardMetricMax Then
            TextBoxLintelPlateConfiguration.GuiValue += 1.0
        End If
    End Sub

    Private Sub Panel6_Paint(sender As Object, e As Windows.Forms.PaintEventArgs) Handles Panel6.Paint

    End Sub
    ''' <summary>
    ''' Requests the top ridge pick, but only when CheckFormComplete passes. The form state is saved
    ''' into Config and Pick names the request. DialogResult.Retry lets the caller tell this close
    ''' apart from OK or Cancel.
    ''' </summary>
    Private Sub ButtonFramePickSetRidgeTop_Click(sender As Object, e As EventArgs) Handles ButtonFramePickSetRidgeTop.Click

        If CheckFormComplete() Then
            GuiControlValues.GetControlValues(Config, configCorrelation)
            Pick = "FramePickSetRidgeTop"
            DialogResult = DialogResult.Retry
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Bottom ridge counterpart of the top ridge pick, differing only in the Pick name.
    ''' </summary>
    Private Sub ButtonFramePickSetRidgeBottom_Click(sender As Object, e As EventArgs) Handles ButtonFramePickSetRidgeBottom.Click
        If CheckFormComplete() Then
            GuiControlValues.GetControlValues(Config, configCorrelation)
            Pick = "FramePickSetRidgeBottom"
            DialogResult = DialogResult.Retry
            Close()
        End If
    End Sub

    Private Sub TextBoxFramingType_TextChanged(sender As Object, e As EventArgs) Handles TextBoxFramingType.TextChanged

    End Sub

    ''' <summary>
    ''' F1 on the form opens help through EHelpF1.
    ''' </summary>
    Private Sub FormDormerFrame_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

#End Region

End Class
End Namespace
