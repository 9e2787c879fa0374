' Handles the events of the truss design settings dialog: it validates the text fields, switches
' between truss types and groups, and saves the settings when OK is pressed. CheckField and
' CheckFields guard every change of group or family type, and every close with OK. When a check
' fails, the selection goes back to the one stored in the m_last fields. On OK the
' ends-and-overhang control saves first, then the fields are validated. After that the temporary
' configuration becomes the active one, single options go to the registry store, and the
' project-specific settings are written to the document's project information. Many toggles also
' send an analytics event named after the selected truss group.
Imports Tallenex.Revit.Command
Imports System.Configuration
Imports Tallenex.Revit.LicensingCommand


Imports Tallenex.Revit.Command.AddIn
Imports Tallenex.Revit.Libs
Imports Autodesk.Revit.DB
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports GalvoLio.Revit.FramingExtensions4D
Imports Autodesk.Revit.DB.Structure
Imports GalvoLio.Revit.FamilyUtils
Imports Tallenex.Revit.Cmmn
Imports Autodesk.Revit.Attributes

Partial Public Class DialogTrussDesignSettings
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Returns whether one text box holds an acceptable value, and hidden boxes always pass.
	''' showDlg starts as TriState.UseDefault and becomes False when forCalc is set. showError wins
	''' over forCalc, so passing both gives True. The check is picked by control name, so a new box
	''' sent here needs its own Case or it fails with an error box.
	''' </summary>
	Private Function CheckField(ctrl As TextBox, Optional showError As Boolean = false, Optional forCalc As Boolean = false) As Boolean

		If ctrl.Visible = False Then
			Return True

		Else

			Dim showDlg As TriState = TriState.UseDefault
			If forCalc Then
				showDlg = TriState.False
			End If

			If (showError = True) Then
				showDlg = TriState.True
			End If

			' The digit count comes from the custom unit type and is used as the number of decimal
			' places allowed in the length fields.
			Dim numDigits As Integer = GuiUnits.RoundLength(CType(MyUnitType.ut_Custom, MyUnitType), CType(-1, MyUnitSystem))

			Select Case ctrl.Name

				' Length fields allow 0 to 50000 mm, converted to user units. A bad value only
				' fails the check while Modify is ticked and the box is visible; otherwise it
				' passes.
				Case "TextBoxVWO", "TextBoxBMV", "TextBoxBMD", "TextBoxBEV", "TextBoxSPLM", "TextBoxHeelRatio", "TextBoxSPLC"
					' TriState.True and a True Boolean are both -1 as integers, so the bitwise And
					' keeps showDlg only while Modify is ticked and the box is visible. Otherwise
					' it gives 0, which is TriState.False, so no message appears for a result that
					' is then ignored. Both limits are rounded to whole user units after
					' conversion.
					Dim result As Boolean = MyGUI.CheckNumber(ctrl, Math.Round(GuiUnits.MillimetersToUserUnits(0, CType(-1, MyUnitSystem))), Math.Round(GuiUnits.MillimetersToUserUnits(50000, CType(-1, MyUnitSystem))), showDlg And CheckBoxModifyTruss.Checked And ctrl.Visible, numDigits)
					If CheckBoxModifyTruss.Checked And ctrl.Visible Then
						Return result
					Else
						Return True
					End If
				' This is a plain ratio from 0 to 2 with two decimals and no unit conversion. Like
				' the length fields, it only counts while Modify is ticked and the box is visible.
				Case "TextBoxSPLS"
					Dim result As Boolean = MyGUI.CheckNumber(ctrl, 0, 2, showDlg And CheckBoxModifyTruss.Checked And ctrl.Visible, 2)
					If CheckBoxModifyTruss.Checked And ctrl.Visible Then
						Return result
					Else
						Return True
					End If
				' The coping distance allows 0 to 100 mm. Unlike the others it is checked whatever
				' the Modify box says.
				Case "TextBoxCopingDistance"
					Dim result = MyGUI.CheckNumber(ctrl, Math.Round(GuiUnits.MillimetersToUserUnits(0, CType(-1, MyUnitSystem))), Math.Round(GuiUnits.MillimetersToUserUnits(100, CType(-1, MyUnitSystem))), showDlg, numDigits)
					Return result
				Case Else
					MsgBox("Error: CheckField: field '" & ctrl.Name & "' not supported", MsgBoxStyle.Exclamation, "CheckFieldError")
					Return False
			End Select
		End If

	End Function


	''' <summary>
	''' The order matters. The ends-and-overhang control must save, then CheckFields(True) must pass
	''' with messages shown. If either fails, the dialog stays open and nothing is stored.
	''' </summary>
	Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
		If (UcConfigureTrussEndsAndOverhang1.SaveConfiguration = False) Then Exit Sub
		If (CheckFields(True) = False) Then Return

		' SaveTempConfig stores the values still on screen into m_tempConfig before that object
		' becomes the active truss types configuration.
		SaveTempConfig()
		m_TrussTypesConfig = m_tempConfig
		' Every registry value is keyed by the package id and the component id joined with a
		' backslash. The first three entries store CoreConst constants, not control states.
		MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigUpdateFromRoof", CoreConst.Update_From_Roof_Default)
		MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigUpdateConnections", CoreConst.Update_Truss_Connections)
		MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigLengthenTrusses", CoreConst.Update_Truss_Elements)
		MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigCopeTrussesByParams", CheckBoxCopeTrussesByParams.Checked)
		MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "CheckBoxRecalculateBottomChord", CheckBoxRecalculateBottomChord.Checked)
		' Only cope type index 2 saves the vertical-cut flag as True; every other index, including
		' no selection, saves False.
		If (ComboBoxCopeType.SelectedIndex = 2) Then
			MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigCopeWebVerticalCutType", True)
		Else
			MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigCopeWebVerticalCutType", False)
		End If

		' Each numeric value is saved in its own Try. A box whose value cannot be read or parsed
		' is skipped, and the remaining values are still saved.
		Try
			MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "MaxBotomChordLength", TextBoxMaxBchLength.GuiValue)
		Catch ex As Exception

		End Try
		Try
			MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "MaxBotomChordLengthFloor", TextBoxMaxBchLengthFloor.GuiValue)
		Catch ex As Exception

		End Try
		Try
			MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "MaxOverhangSearchDist", TextBoxMaxOverhangSearchDist.GuiValue)
		Catch ex As Exception

		End Try
		Try
			' The heel ratio is parsed from the raw text with the current culture, not read
			' through GuiValue like the other numbers.
			MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "MinHeelRatio", Double.Parse(TextBoxHeelRatio.Text))
		Catch ex As Exception

		End Try
		MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "GenConfigTopFaces", CheckBoxAttachTrussToRoofTopFaces.Checked)

		' The roof top faces choice is copied into the overhang configurations before the project
		' settings are written. A failure to write them is ignored, so OK still closes the dialog.
		SaveTrussAndOverhangConfig()
		Try
			m_project_specific_settings.PersistOn(m_Doc.ProjectInformation)
		Catch ex As Exception

		End Try
		' DialogResult is set before Close so the caller sees OK.
		Me.DialogResult = DialogResult.OK
		Me.Close()
		GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("OkBtn", "TrussDesignSettings")
	End Sub

	''' <summary>
	''' Loads the document's truss ends and overhang configuration. Entries marked SelectedConfig
	''' take the roof top faces checkbox value, and all other entries are set to False. The result
	''' is then saved and serialized. Any exception is swallowed, so the OK path goes on.
	''' </summary>
	Private Sub SaveTrussAndOverhangConfig()
		Try

			Dim manager As TrussEndsOverhangsProjectInfoPersistanse = TrussEndsOverhangsProjectInfoPersistanse.Init(m_Doc)
			Dim config As TrussEndsAndOverhangConfiguration = manager.GetConfiguration()
			If (config IsNot Nothing) AndAlso (config.Configuration IsNot Nothing) AndAlso (config.Configuration.Count > 0) Then
				For Each ovh As TrussEndsAndOverhang In config.Configuration
					If (ovh.SelectedConfig = True) Then
						ovh.AttachTrussToRoofTopFaces = CheckBoxAttachTrussToRoofTopFaces.Checked
					Else
						ovh.AttachTrussToRoofTopFaces = False
					End If
				Next
			End If
			' Saving and serializing happen even when the configuration is Nothing or empty,
			' because only the loop is guarded.
			manager.SaveConfigurations(config)
			manager.Serialize(False)
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Cancel stores nothing; it only sets the result, closes the dialog and sends the event.
	''' </summary>
	Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
		Me.DialogResult = DialogResult.Cancel
		Me.Close()
		GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("CancelBtn", "TrussDesignSettings")
	End Sub

	Private Sub CheckBoxModifyTruss_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxModifyTruss.CheckedChanged
		RefreshTrussConfig()
		Dim prntName = GetTrussSettingsParentName()
		' Inside this branch Modify is unticked, so LoadConfig is always called with True, the
		' same as clicking the read mode button.
		If Not (CheckBoxModifyTruss.Checked) Then
			LoadConfig(Not CheckBoxModifyTruss.Checked)

			GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("ModifyUnChk", $"TrussDesignSettingsTrussSettings{prntName}Configuration")
		Else
			GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("ModifyChk", $"TrussDesignSettingsTrussSettings{prntName}Configuration")

		End If
	End Sub

	''' <summary>
	''' Refreshes, then reloads with True, so the fields show the stored configuration again.
	''' </summary>
	Private Sub RadioButtonModeRead_Click(sender As Object, e As EventArgs) Handles RadioButtonModeRead.Click
		RefreshTrussConfig()
		LoadConfig(True)
		Dim n As Integer = CheckedListBoxFamilyType.SelectedIndex
	End Sub

	Private Sub RadioButtonModeModify_Click(sender As Object, e As EventArgs) Handles RadioButtonModeModify.Click
		RefreshTrussConfig()
		Dim n As Integer = CheckedListBoxFamilyType.SelectedIndex

	End Sub

	''' <summary>
	''' Overrides the user's check state. An item becomes Indeterminate when Modify is ticked or
	''' when it is not the selected item, and Unchecked otherwise. For example, with Modify unticked
	''' and item 3 selected, clicking item 3 gives Unchecked, while clicking item 1 gives
	''' Indeterminate.
	''' </summary>
	Private Sub CheckedListBox1_ItemCheck(sender As Object, e As ItemCheckEventArgs)
		e.NewValue = IIf(CheckBoxModifyTruss.Checked Or (Not CheckedListBoxFamilyType.SelectedIndex = e.Index), CheckState.Indeterminate, CheckState.Unchecked)
	End Sub

	Private Sub CheckedListBoxFamilyType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBoxFamilyType.SelectedIndexChanged
		If Not m_disableSaveConfig Then
			' Moving to another item first validates the fields with messages. On failure the
			' selection is set back to the last index. That raises this event again, but with an
			' index equal to the last one, so it only refreshes the preview.
			If Not CheckedListBoxFamilyType.SelectedIndex = m_lastFamilyTypeSelectedIndex Then
				If Not CheckFields(True) Then
					CheckedListBoxFamilyType.SelectedIndex = m_lastFamilyTypeSelectedIndex
				End If
			End If

			' This is reached with a different index only after the check passed. SaveTempConfig
			' runs before LoadConfig so the values on screen are stored before the fields are
			' filled for the new item.
			If CheckedListBoxFamilyType.SelectedIndex <> m_lastFamilyTypeSelectedIndex Then
				SaveTempConfig()
				LoadConfig(False)
			End If

		End If
		' The preview refreshes even while saving is disabled. The selected item's text is the key
		' into the current group's truss types. With no selection or a missing key, the exception
		' is swallowed and the old image stays.
		Try
			Dim index As String = CheckedListBoxFamilyType.SelectedItem.ToString
			PictureBoxTrussType.Image = m_TrussTypesGrouped(CurrentGroup).Item(index).GetPreviewImage(New System.Drawing.Size(128, 128))
		Catch ex As Exception

		End Try
	End Sub

	Private Sub TypeChanged()
		' The hip girder and jack groups are offered only when the current type is the roof type.
		RadioButtonGroupHipGirder.Visible = (CurrentType = RoofTypeName)
		RadioButtonGroupJack.Visible = (CurrentType = RoofTypeName)
		' GroupChanged runs before RefreshType. GroupChanged also compares the type with
		' m_lastType, so a type switch is validated and saved there.
		If CurrentGroup <> m_lastGroup Then
			GroupChanged()
			RefreshType()
		End If
	End Sub

	Private Sub GroupChanged()
		' Nothing happens unless the type or the group differs from the stored last values.
		' Clicking the group that is already selected, with the same type, therefore does nothing.
		If (CurrentType <> m_lastType) Or (CurrentGroup <> m_lastGroup) Then
			If Not CheckFields(True) Then
				' Each button is set from a comparison with the stored group name, so only the
				' button whose name matches m_lastGroup ends up checked.
				RadioButtonGroupCommon.Checked = (m_lastGroup = "Common")
				RadioButtonGroupHipEnd.Checked = (m_lastGroup = "HipEnd")
				RadioButtonGroupJack.Checked = (m_lastGroup = "Jack")
				RadioButtonGroupMonoPitch.Checked = (m_lastGroup = "MonoPitch")
				RadioButtonGroupHipGirder.Checked = (m_lastGroup = "HipGirder")
				RadioButtonGroupValley.Checked = (m_lastGroup = "Valley")
				RadioButtonGroupGable.Checked = (m_lastGroup = "Gable")
				RadioButtonGroupScissors.Checked = (m_lastGroup = "Scissors")
				RadioButtonGroupSpecialMultitype.Checked = (m_lastGroup = "SpecialMultitype")
			Else
				' The current fields are stored before RefreshGroup loads the new group.
				SaveTempConfig()
				RefreshGroup()
			End If
		End If
	End Sub

	''' <summary>
	''' Each group button only calls GroupChanged, which makes the decision by comparing with the
	''' stored last group.
	''' </summary>
	Private Sub RadioButtonGroupJack_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupJack.Click
		GroupChanged()
	End Sub

	Private Sub RadioButtonGroupCommon_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupCommon.Click
		GroupChanged()
	End Sub

	Private Sub RadioButtonGroupHipEnd_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupHipEnd.Click
		GroupChanged()
	End Sub

	Private Sub RadioButtonGroupHipGirder_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupHipGirder.Click
		GroupChanged()
	End Sub

	Private Sub RadioButtonGroupValley_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupValley.Click
		GroupChanged()
	End Sub

	Private Sub RadioButtonGroupGable_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupGable.Click
		GroupChanged()
	End Sub

	Private Sub RadioButtonGroupHipFrame_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupHipFrame.Click
		GroupChanged()
	End Sub

	Private Sub RadioButtonGroupMonoPitch_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupMonoPitch.Click
		GroupChanged()
	End Sub

	Private Sub RadioButtonGroupScissors_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupScissors.Click
		GroupChanged()
	End Sub

	''' <summary>
	''' The Leave handlers call CheckField with default options, so showDlg starts as UseDefault.
	''' The returned result is ignored, so focus moves on even when the value is out of range.
	''' </summary>
	Private Sub TextBoxSPLM_Leave(sender As Object, e As EventArgs) Handles TextBoxSPLM.Leave, TextBoxHeelRatio.Leave
		CheckField(CType(sender, TextBox))
	End Sub

	Private Sub TextBoxSPLS_Leave(sender As Object, e As EventArgs) Handles TextBoxSPLS.Leave
		CheckField(CType(sender, TextBox))
	End Sub

	Private Sub TextBoxVWO_Leave(sender As Object, e As EventArgs) Handles TextBoxVWO.Leave
		CheckField(CType(sender, TextBox))
	End Sub

	Private Sub TextBoxBEV_Leave(sender As Object, e As EventArgs) Handles TextBoxBEV.Leave
		CheckField(CType(sender, TextBox))
	End Sub

	Private Sub TextBoxBMD_Leave(sender As Object, e As EventArgs) Handles TextBoxBMD.Leave
		CheckField(CType(sender, TextBox))
	End Sub

	Private Sub TextBoxBMV_Leave(sender As Object, e As EventArgs) Handles TextBoxBMV.Leave
		CheckField(CType(sender, TextBox))
	End Sub

	Private Sub TextBoxSPLC_Leave(sender As Object, e As EventArgs) Handles TextBoxSPLC.Leave
		CheckField(CType(sender, TextBox))
	End Sub

	''' <summary>
	''' The three minimum lengths go to the expert dialog as text, under keys that must match the
	''' ones it reads and returns. On OK its m_config replaces the dictionary. Otherwise the
	''' original dictionary is written back, so the boxes keep their text.
	''' </summary>
	Private Sub ButtonJackExpert_Click(sender As Object, e As EventArgs) Handles ButtonJackExpert.Click
		Dim config As Dictionary(Of String, Object)

		config = New Dictionary(Of String, Object)

		config("MinLengthBEV") = TextBoxBEV.Text
		config("MinLengthBMD") = TextBoxBMD.Text
		config("MinLengthBMV") = TextBoxBMV.Text

		Dim formConfigGridExpert As DialogConfigGridJackExpert
		formConfigGridExpert = New DialogConfigGridJackExpert(config)
		formConfigGridExpert.ShowDialog()

		If formConfigGridExpert.DialogResult = DialogResult.OK Then
			config = formConfigGridExpert.m_config
		End If

		TextBoxBEV.Text = config("MinLengthBEV")
		TextBoxBMD.Text = config("MinLengthBMD")
		TextBoxBMV.Text = config("MinLengthBMV")
		Dim prntName = GetTrussSettingsParentName()
		GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("JackExpertBtn", $"TrussDesignSettingsTrussSettings{prntName}Configuration")
	End Sub

	''' <summary>
	''' Both type buttons call TypeChanged, which decides whether a group change follows.
	''' </summary>
	Private Sub RadioButtonTypeRoof_Click(sender As Object, e As EventArgs) Handles RadioButtonTypeRoof.Click
		TypeChanged()
	End Sub

	Private Sub RadioButtonTypeFloor_Click(sender As Object, e As EventArgs) Handles RadioButtonTypeFloor.Click
		TypeChanged()
	End Sub

	Private Sub RadioButtonGroupSpecialMultitype_Click(sender As Object, e As EventArgs) Handles RadioButtonGroupSpecialMultitype.Click
		GroupChanged()
	End Sub


	Private Sub DialogTrussDesignSettings_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
		EHelpF1.OpenHelp()
	End Sub

	Private Sub TableLayoutPanel7_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel7.Paint

	End Sub

	Private Sub CheckBoxLengthenTruss_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSEP.CheckedChanged, CheckBoxCantilivered.CheckedChanged

	End Sub
	Private Sub CheckBoxCopeTrusses_CheckedChanged(sender As Object, e As EventArgs)

	End Sub

	Private Sub CheckBoxCutTrusses_CheckedChanged(sender As Object, e As EventArgs)

	End Sub

	''' <summary>
	''' Cope types 1 and 2 tick the by-parameters checkbox, and any other index, including no
	''' selection, unticks it.
	''' </summary>
	Private Sub ComboBoxCopeType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCopeType.SelectedIndexChanged
		Try
			' check CheckBoxCopeTrussesByParams based on the coping type selected
			If ComboBoxCopeType.SelectedIndex = 1 Or ComboBoxCopeType.SelectedIndex = 2 Then
				CheckBoxCopeTrussesByParams.Checked = True
			Else
				CheckBoxCopeTrussesByParams.Checked = False
			End If
		Catch ex As Exception

		End Try
	End Sub

	Private Sub ComboBoxCopeType_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ComboBoxCopeType.DrawItem
		MyGUI.ComboBoxDrawItem(sender, e)
	End Sub

	''' <summary>
	''' The cope type combo can only be used while the by-parameters box is ticked.
	''' </summary>
	Private Sub CheckBoxCopeTrussesByParams_CheckedChanged(sender As Object, e As EventArgs)
		Dim prntName = GetTrussSettingsParentName()
		If CheckBoxCopeTrussesByParams.Checked Then
			ComboBoxCopeType.Enabled = True
			GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("CopeTrussElementsByParamsChk", $"TrussDesignSettingsTrussSettings{prntName}CuttingTypeForWebs")
		Else
			ComboBoxCopeType.Enabled = False
			GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("CopeTrussElementsByParamsUnChk", $"TrussDesignSettingsTrussSettings{prntName}CuttingTypeForWebs")
		End If
	End Sub

	Private Sub ButtonConfigureTrussEndsAndOverHangs_Click(sender As Object, e As EventArgs) Handles ButtonConfigureTrussEndsAndOverHangs.Click
		' The dialog is modal and disposed by Using; its result is not read here.
		Using diag As New FormConfigureTrussEndsAndOverhang(m_Doc)
			diag.ShowDialog()
		End Using
	End Sub
	''' <summary>
	''' The selected value is looked up in the roof group database. Only a found type replaces the
	''' project default, and lookup errors leave the previous default in place.
	''' </summary>
	Private Sub cbGenTrussTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbGenTrussTypes.SelectedIndexChanged
		Try
			Dim typeInfo As GalvoLio.Truss.AssemblyTT.RT.TrussData.TrussTypeInfo = DialogTrussDatabaseManagerWorker.GetTypeInfo(cbGenTrussTypes.SelectedValue, m_GroupTypesDatabase)
			If (typeInfo Is Nothing = False) Then
				m_project_specific_settings.DefaultType = typeInfo
			End If
		Catch ex As Exception

		End Try
	End Sub
	''' <summary>
	''' Same as the roof handler, but uses the floor database and sets the default floor truss type.
	''' </summary>
	Private Sub cbGenFloorTrussTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbGenFloorTrussTypes.SelectedIndexChanged
		Try
			Dim typeInfo As GalvoLio.Truss.AssemblyTT.RT.TrussData.TrussTypeInfo = DialogTrussDatabaseManagerWorker.GetTypeInfo(cbGenFloorTrussTypes.SelectedValue, m_GroupTypesDatabaseFloor)
			If (typeInfo Is Nothing = False) Then
				m_project_specific_settings.DefaultFloorTrussType = typeInfo
			End If
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Only reports the checkbox state; the value itself is saved on OK.
	''' </summary>
	Private Sub CheckBoxRecalculateBottomChord_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxRecalculateBottomChord.CheckedChanged
		Dim prntName = GetTrussSettingsParentName()
		If CheckBoxRecalculateBottomChord.Checked Then
			GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("RecalculateBottomChordChk", $"TrussDesignSettingsTrussSettings{prntName}")
		Else
			GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("RecalculateBottomChordUnChk", $"TrussDesignSettingsTrussSettings{prntName}")
		End If
	End Sub
	''' <summary>
	''' Only reports the checkbox state; the value is applied to the overhang configurations and the
	''' registry on OK.
	''' </summary>
	Private Sub CheckBoxAttachTrussToRoofTopFaces_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAttachTrussToRoofTopFaces.CheckedChanged
		Dim prntName = GetTrussSettingsParentName()
		If CheckBoxAttachTrussToRoofTopFaces.Checked Then
			GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("AttachTrussToRoofTopFacesChk", $"TrussDesignSettingsTrussSettings{prntName}CuttingTypeForWebs")
		Else
			GalvoLio.DataAnalytics.GoogleAnalytics.GA4Helper.SendSuccessEventToGa("AttachTrussToRoofTopFacesUnChk", $"TrussDesignSettingsTrussSettings{prntName}CuttingTypeForWebs")
		End If
	End Sub
	Private Sub UcConfigureTrussEndsAndOverhang1_Load(sender As Object, e As EventArgs) Handles UcConfigureTrussEndsAndOverhang1.Load

	End Sub

	''' <summary>
	''' Returns the analytics name of the first checked group button, in a fixed order, and falls
	''' back to "Common" when none of the listed buttons is checked. Two names differ from the group
	''' names used in GroupChanged: Gable reports "GableEnd" and HipGirder reports "CornerGirder".
	''' </summary>
	Private Function GetTrussSettingsParentName() As String
		Dim parentName As String = "Common"

		If RadioButtonGroupScissors.Checked Then
			parentName = "Scissors"
		ElseIf RadioButtonGroupGable.Checked Then
			parentName = "GableEnd"
		ElseIf RadioButtonGroupMonoPitch.Checked Then
			parentName = "MonoPitch"
		ElseIf RadioButtonGroupSpecialMultitype.Checked Then
			parentName = "SpecialMultitype"
		ElseIf RadioButtonGroupHipEnd.Checked Then
			parentName = "HipEnd"
		ElseIf RadioButtonGroupJack.Checked Then
			parentName = "Jack"
		ElseIf RadioButtonGroupHipGirder.Checked Then
			parentName = "CornerGirder"
		ElseIf RadioButtonGroupValley.Checked Then
			parentName = "Valley"
		End If

		Return parentName
	End Function

End Class
