' A dialog that edits a caller-supplied settings dictionary for one beam: beam type, placement
' end, rotation, position along Z and in the beam system, and the cut at each end. On Load the
' controls in m_configCorrelation are filled from m_config. OK validates the controls and writes
' them back before closing with OK. The slope-pick button writes them back without validation and
' closes with Ignore, so the caller can run a pick and show the dialog again. Radio handlers keep
' dependent options consistent, and the help buttons keep at most one help window open beside the
' dialog.
Imports Tallenex.Revit.Libs
Imports GalvoLio.Utilities

Namespace GalvoLio.Revit.Rafter.Forms
Friend Class FormTrimmer
	Inherits Tallenex.Mui.Forms.MuiForm

	''' <summary>
	''' The caller must fill this before Load; if it is null or empty, the combo gets no items and
	''' the beam size boxes keep their values from m_config.
	''' </summary>
	Public beamTypes As List(Of ElementUtils.StorageClasses.FamilySymbolExt)

	''' <summary>
	''' Gates ComboBoxBeamType_SelectedIndexChanged, so setting DataSource does not overwrite the
	''' beam size with the first item when a preselected type follows.
	''' </summary>
	Private _proceed As Boolean = True

	Public CurrentBeamType As ElementUtils.StorageClasses.FamilySymbolExt

	Private m_insertMode As Boolean = False

	''' <summary>
	''' Shared with the caller by reference: writes made here are visible to the caller after the
	''' dialog closes, including on Cancel.
	''' </summary>
	Public m_config As Dictionary(Of String, Object)

	''' <summary>
	''' One list feeds both SetControlValues and GetControlValues, so a control added here is both
	''' loaded from and saved to m_config.
	''' </summary>
	Private m_configCorrelation As List(Of Control)

	''' <summary>
	''' Makes a repeated Load on the same instance keep the current control state instead of
	''' reloading it from m_config.
	''' </summary>
	Private m_loaded As Boolean = False

	''' <summary>
	''' Each help field stays Nothing until its button is first clicked; OpenHelpForm assigns it
	''' through its ByRef parameter.
	''' </summary>
	Private formHelpRotation As FormTrimmerHelpRotation = Nothing

	Private formHelpZDirPosition As FormTrimmerHelpZDirPos = Nothing

	Private formHelpPosInSBS As FormTrimmerHelpPosInSBS = Nothing

	Private formHelpEndCuts As FormTrimmerHelpEndCuts = Nothing

	''' <summary>
	''' insertMode only decides whether the placement group is shown.
	''' </summary>
	Public Sub New(insertMode As Boolean, config As Dictionary(Of String, Object))

		MyBase.New()

		InitializeComponent()

		FormUtils.TextRendering.Set(Me)

		m_insertMode = insertMode
		m_config = config

	End Sub


	Private Sub DialogConfigFrameTwoBeams_Load(sender As Object, e As EventArgs) Handles Me.Load

		If m_loaded Then Return

		m_configCorrelation = New List(Of Control)

		m_configCorrelation.Add(TextBoxBeamB)
		m_configCorrelation.Add(TextBoxBeamH)

		m_configCorrelation.Add(RadioButtonPlaceOnStart)
		m_configCorrelation.Add(RadioButtonPlaceOnEnd)

		m_configCorrelation.Add(RadioButtonRotationVertical)
		m_configCorrelation.Add(RadioButtonRotationHorizontal)
		m_configCorrelation.Add(RadioButtonRotationCustom)
		m_configCorrelation.Add(TextBoxRotationAngle)

		m_configCorrelation.Add(RadioButtonVerticalCut)
		m_configCorrelation.Add(RadioButtonVerticalMove)
		m_configCorrelation.Add(RadioButtonVerticalNothing)
		m_configCorrelation.Add(TextBoxVerticalOffset)

		m_configCorrelation.Add(RadioButtonHorizontalInside)
		m_configCorrelation.Add(RadioButtonHorizontalOutside)

		m_configCorrelation.Add(RadioButtonCutStartNoCut)
		m_configCorrelation.Add(RadioButtonCutStartBisection)
		m_configCorrelation.Add(RadioButtonCutStartBisectionPerpendicular)
		m_configCorrelation.Add(RadioButtonCutStartPerpendicular)
		m_configCorrelation.Add(RadioButtonCutStartByAxis)
		m_configCorrelation.Add(RadioButtonCutStartLikeOther)

		m_configCorrelation.Add(RadioButtonCutEndNoCut)
		m_configCorrelation.Add(RadioButtonCutEndBisection)
		m_configCorrelation.Add(RadioButtonCutEndBisectionPerpendicular)
		m_configCorrelation.Add(RadioButtonCutEndPerpendicular)
		m_configCorrelation.Add(RadioButtonCutEndByAxis)
		m_configCorrelation.Add(RadioButtonCutEndLikeOther)

		' Controls are filled first, so the enable rules below work on the stored selections.
		Tallenex.Gui.GuiControlValues.SetControlValues(m_config, m_configCorrelation, False, False)

		' If slope from beam is NOT allowed:
		' Disable the selection and set the "Place on end point" by default
		RadioButtonPlaceOnStart.Enabled = CBool(m_config("PlaceOnStart_Enabled"))
		' Indexing the dictionary throws if a key is missing, so the caller must supply both
		' *_Enabled flags.
		RadioButtonPlaceOnEnd.Enabled = CBool(m_config("PlaceOnEnd_Enabled"))

		' Only in insert mode Placement is enabled for selection
		GroupBoxPlacement.Visible = m_insertMode

		' Example: with a CurrentBeamType set, _proceed is False while DataSource is assigned, so
		' the automatic selection of item 0 changes nothing; that type is then selected and its
		' sizes are loaded.
		If Not CollectionUtils.IsNullOrEmpty(beamTypes) Then

			_proceed = CurrentBeamType Is Nothing

			ComboBoxBeamType.DataSource = beamTypes

			_proceed = True

			If CurrentBeamType IsNot Nothing Then

				ComboBoxBeamType.SelectedItem = CurrentBeamType

				' Called directly because SelectedIndex may not change, for example when the
				' wanted item is already first, and then no event would fire.
				ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)

			Else

				ComboBoxBeamType.SelectedIndex = 0

				ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)

			End If

		End If

		' Done even without items, after the data source is set, since the width depends on the
		' item texts.
		GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxBeamType)

		m_loaded = True

	End Sub


	Private Sub RefreshRotationAngle()

		' Example: if "Place on end" is checked and RotationVerticalOnlyOnEnd is true, Vertical is
		' forced and all three rotation options are locked. And/Or evaluate every operand, and the
		' Object values from the dictionary are converted at run time.
		If (RadioButtonPlaceOnStart.Checked And m_config("RotationVerticalOnlyOnStart")) Or
		   (RadioButtonPlaceOnEnd.Checked And m_config("RotationVerticalOnlyOnEnd")) Then
			' Force select of vertical and disable all rotation options except vertical
			RadioButtonRotationVertical.Checked = True
			RadioButtonRotationVertical.Enabled = False
			RadioButtonRotationHorizontal.Enabled = False
			RadioButtonRotationCustom.Enabled = False
		Else
			' Enable all rotation options
			RadioButtonRotationVertical.Enabled = True
			RadioButtonRotationHorizontal.Enabled = True
			RadioButtonRotationCustom.Enabled = True
		End If

		' Re-enabled on every call, so leaving Horizontal undoes the locking below.
		RadioButtonVerticalCut.Enabled = True
		RadioButtonVerticalMove.Enabled = True

		If RadioButtonRotationVertical.Checked Then

			TextBoxRotationAngle.GuiValue = 0

		ElseIf RadioButtonRotationHorizontal.Checked Then

			' A quarter turn, about -1.5708 if read as radians; Vertical uses 0 and Custom keeps
			' whatever is typed.
			TextBoxRotationAngle.GuiValue = -Math.PI / 2

			RadioButtonVerticalCut.Enabled = False
			RadioButtonVerticalMove.Enabled = False

			' With horizontal rotation only "Nothing" is allowed for the vertical position, so it
			' is forced here.
			RadioButtonVerticalNothing.Checked = True

		ElseIf RadioButtonRotationCustom.Checked Then

		End If

		' Only Custom lets the user type an angle or pick it from a sloped beam.
		TextBoxRotationAngle.ReadOnly = Not RadioButtonRotationCustom.Checked

		ButtonPickSlopeBeam.Enabled = RadioButtonRotationCustom.Checked

	End Sub


	''' <summary>
	''' The value survives only while Custom is checked, because RefreshRotationAngle overwrites it
	''' for Vertical and Horizontal.
	''' </summary>
	Public Sub SetRotationAngle(RotationAngle As Double)

		TextBoxRotationAngle.GuiValue = RotationAngle

	End Sub


	''' <summary>
	''' No GuiCheckAll here: the values are stored as they are, so the dialog can be reopened with
	''' the same state after the pick.
	''' </summary>
	Private Sub ButtonPickSlopeBeam_Click(sender As Object, e As EventArgs) Handles ButtonPickSlopeBeam.Click
		' Get the value changes for ComboBin, ..
		Tallenex.Gui.GuiControlValues.GetControlValues(m_config, m_configCorrelation)
		' Set the DialogResult to "Ignore" as a value to sign that values changed and we need to open Slope Picker
		DialogResult = DialogResult.Ignore
		Close()
	End Sub


	Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click

		' If validation fails, nothing is written and the dialog stays open.
		If GuiCheckAll(True, False, False) Then
			Tallenex.Gui.GuiControlValues.GetControlValues(m_config, m_configCorrelation)
			DialogResult = DialogResult.OK
			Close()
		End If

	End Sub


	Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click

		' Values already written by the beam type handler stay in m_config.
		DialogResult = DialogResult.Cancel
		Close()

	End Sub


	''' <summary>
	''' Created skips help windows that were never shown or are already closed. fExcept is compared
	''' by reference equality, so the window just opened survives.
	''' </summary>
	Private Sub CloseAllHelpFormsExcept(fExcept As Form)

		If (formHelpRotation IsNot Nothing) AndAlso (Not formHelpRotation.Equals(fExcept)) AndAlso (formHelpRotation.Created) Then
			formHelpRotation.Close()
		End If

		If (formHelpZDirPosition IsNot Nothing) AndAlso (Not formHelpZDirPosition.Equals(fExcept)) AndAlso (formHelpZDirPosition.Created) Then
			formHelpZDirPosition.Close()
		End If

		If (formHelpPosInSBS IsNot Nothing) AndAlso (Not formHelpPosInSBS.Equals(fExcept)) AndAlso (formHelpPosInSBS.Created) Then
			formHelpPosInSBS.Close()
		End If

		If (formHelpEndCuts IsNot Nothing) AndAlso (Not formHelpEndCuts.Equals(fExcept)) AndAlso (formHelpEndCuts.Created) Then
			formHelpEndCuts.Close()
		End If

	End Sub


	''' <summary>
	''' A live help window is only focused. Otherwise a new one is opened 10 px right of the dialog:
	''' a dialog at X=100 with width 400 puts it at X=510, level with its top.
	''' </summary>
	Private Sub OpenHelpForm(ByRef fVar As Form, ByRef fType As Type)

		If (fVar IsNot Nothing) AndAlso (fVar.Created) Then

			fVar.Focus()

		Else

			fVar = CType(Activator.CreateInstance(fType), Form)
			fVar.Location = New Point(Me.Location.X + Me.Size.Width + 10, Me.Location.Y)
			fVar.Show(Me)

			' Others are closed only after the new window is shown, so one help window stays
			' visible.
			CloseAllHelpFormsExcept(fVar)

		End If

	End Sub


	Private Sub ButtonHelpRotation_Click(sender As Object, e As EventArgs) Handles ButtonHelpRotation.Click
		OpenHelpForm(formHelpRotation, GetType(FormTrimmerHelpRotation))
	End Sub


	Private Sub ButtonHelpZDirPosition_Click(sender As Object, e As EventArgs) Handles ButtonHelpZDirectionPosition.Click
		OpenHelpForm(formHelpZDirPosition, GetType(FormTrimmerHelpZDirPos))
	End Sub


	Private Sub ButtonHelpPosInSBS_Click(sender As Object, e As EventArgs) Handles ButtonHelpPosInSBS.Click
		OpenHelpForm(formHelpPosInSBS, GetType(FormTrimmerHelpPosInSBS))
	End Sub


	Private Sub ButtonHelpEndCuts_Click(sender As Object, e As EventArgs) Handles ButtonHelpEndCuts.Click
		OpenHelpForm(formHelpEndCuts, GetType(FormTrimmerHelpEndCuts))
	End Sub


	''' <summary>
	''' CheckedChanged fires for both the radio that was cleared and the one now checked. The
	''' refresh then runs twice, which has the same effect because it depends only on the current
	''' state.
	''' </summary>
	Private Sub RadioButtonRotationVertical_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonRotationVertical.CheckedChanged

		RefreshRotationAngle()

	End Sub


	Private Sub RadioButtonRotationHorizontal_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonRotationHorizontal.CheckedChanged

		RefreshRotationAngle()

	End Sub


	Private Sub RadioButtonRotationCustom_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonRotationCustom.CheckedChanged

		RefreshRotationAngle()

	End Sub


	Private Sub RadioButtonPlaceOnStart_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonPlaceOnStart.CheckedChanged

		RefreshRotationAngle()

	End Sub


	Private Sub RadioButtonPlaceOnEnd_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonPlaceOnEnd.CheckedChanged

		RefreshRotationAngle()

	End Sub


	''' <summary>
	''' Clicks on empty areas move focus to OK, away from any text box being edited.
	''' </summary>
	Private Sub FormBoard_Click(sender As Object, e As EventArgs) Handles Me.Click
		ButtonOK.Focus()
	End Sub


	Private Sub TableLayoutPanelMain_Click(sender As Object, e As EventArgs) Handles TableLayoutPanelMain.Click
		ButtonOK.Focus()
	End Sub


	Private Sub GroupBoxBeamType_Click(sender As Object, e As EventArgs) Handles GroupBoxBeamType.Click
		ButtonOK.Focus()
	End Sub


	Private Sub GroupBoxRotation_Click(sender As Object, e As EventArgs) Handles GroupBoxRotation.Click
		ButtonOK.Focus()
	End Sub


	Private Sub TableLayoutPanel5_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel5.Click
		ButtonOK.Focus()
	End Sub


	Private Sub GroupBoxPlacement_Click(sender As Object, e As EventArgs) Handles GroupBoxPlacement.Click
		ButtonOK.Focus()
	End Sub


	Private Sub GroupBoxVerticalPosition_Click(sender As Object, e As EventArgs) Handles GroupBoxZDirectionPosition.Click
		ButtonOK.Focus()
	End Sub


	Private Sub MuiGroupBox2_Click(sender As Object, e As EventArgs) Handles GroupBoxPositionInBeamSystem.Click
		ButtonOK.Focus()
	End Sub


	''' <summary>
	''' Example: if End is "like other", Start's "like other" is disabled, and the reverse, so only
	''' one end can refer to the other.
	''' </summary>
	Private Sub RefreshCuts()
		' If one is set as LikeOther disable another as like other
		' to avoid "cycled cuts"
		RadioButtonCutStartLikeOther.Enabled = Not RadioButtonCutEndLikeOther.Checked
		RadioButtonCutEndLikeOther.Enabled = Not RadioButtonCutStartLikeOther.Checked
	End Sub


	Private Sub RadioButtonCutStartLikeOther_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonCutStartLikeOther.CheckedChanged
		RefreshCuts()
	End Sub


	Private Sub RadioButtonCutEndLikeOther_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonCutEndLikeOther.CheckedChanged
		RefreshCuts()
	End Sub


	''' <summary>
	''' F1 anywhere in the dialog opens the shared help instead of any per-control help.
	''' </summary>
	Private Sub FormTrimmer_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
		EHelpF1.OpenHelp()
	End Sub

	''' <summary>
	''' Both early returns leave m_config and the size boxes unchanged.
	''' </summary>
	Private Sub ComboBoxBeamType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeamType.SelectedIndexChanged

		If Not _proceed Then Return

		If ComboBoxBeamType.DataSource Is Nothing Then Return

		If ComboBoxBeamType.SelectedItem Is Nothing Then Return

		Dim selectedBeamType As ElementUtils.StorageClasses.FamilySymbolExt =
			TryCast(ComboBoxBeamType.SelectedItem,
					ElementUtils.StorageClasses.FamilySymbolExt)

		' The raw parameter values go into m_config unconverted; only the text boxes below show
		' converted values.
		m_config("BeamB") = MyParameter.GetValue(
			selectedBeamType.Symbol,
			"b",
			Nothing
		)

		m_config("BeamH") = MyParameter.GetValue(
			selectedBeamType.Symbol,
			"h",
			"d"
		)

		' The same lookups, converted from feet to the user's length unit and rounded to its
		' precision, fill the size boxes.
		TextBoxBeamB.Text = CStr(Math.Round(Tallenex.Gui.GuiUnits.FeetToUserUnits(
				CDbl(MyParameter.GetValue(selectedBeamType.Symbol, "b", Nothing)),
				Tallenex.Gui.MyUnitSystem.Undefined
			), Tallenex.Gui.GuiUnits.RoundLength(Tallenex.Gui.MyUnitType.Length, Tallenex.Gui.MyUnitSystem.Undefined)))

		TextBoxBeamH.Text = CStr(Math.Round(Tallenex.Gui.GuiUnits.FeetToUserUnits(
				CDbl(MyParameter.GetValue(selectedBeamType.Symbol, "h", "d")),
				Tallenex.Gui.MyUnitSystem.Undefined
			), Tallenex.Gui.GuiUnits.RoundLength(Tallenex.Gui.MyUnitType.Length, Tallenex.Gui.MyUnitSystem.Undefined)))

	End Sub

End Class
End Namespace
