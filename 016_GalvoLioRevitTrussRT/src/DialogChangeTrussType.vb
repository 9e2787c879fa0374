' Runs a modal dialog that lets the user pick a truss type from a named set, edit truss settings
' and choose a follow-up action: none, move, copy, array or auto array. The constructor keeps the
' caller's dictionaries. Load fills the combo, maps config keys to controls, locks the fields
' whose config value is empty, copies the config into the controls, then refreshes visibility and
' validates without messages. Radio clicks and the overhang check box run the refresh routines
' again, and text boxes validate when focus leaves them. OK validates with messages, then writes
' the control values back into the same config dictionary the caller passed in.
Imports GalvoLio.Truss.AssemblyTT.RT
Imports Tallenex.Revit.Libs
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Public Class DialogChangeTrussType
    ''' <summary>
    ''' Holds the current type on entry and is used in Load to preselect the combo by UniqueId. OK
    ''' replaces it with the chosen entry, and callers read it after the dialog closes.
    ''' </summary>
    Public m_TrussType As ElementType = Nothing
    ''' <summary>
    ''' Keys are both the text shown in the combo and the lookup keys used on OK.
    ''' </summary>
    Dim m_TrussTypes As Dictionary(Of String, ElementType) = Nothing
    ''' <summary>
    ''' Must contain every key read in Load, or the indexer throws. An empty value marks a setting
    ''' that does not apply to this truss. The dictionary is shared with the caller and is updated
    ''' in place on OK.
    ''' </summary>
    Public m_config As Dictionary(Of String, Object)
    ''' <summary>
    ''' Built in Load and handed to MyConfigForm, so the values can move both ways between m_config
    ''' and the controls under the same keys.
    ''' </summary>
    Dim m_configCorrelation As Dictionary(Of String, Control)

    ''' <summary>
    ''' Read for the "enabled" flag and for the preset "MoveCopyDistance" and "ArrayNumber" values
    ''' used by the auto array action.
    ''' </summary>
    Dim m_AutoArrayVars As Dictionary(Of String, Object)

    Public Sub New(oTrussType As ElementType, oTrussTypes As Dictionary(Of String, ElementType), config As Dictionary(Of String, Object), autoArrayVars As Dictionary(Of String, Object))
        InitializeComponent()

        'store variables
        m_TrussType = oTrussType
        m_TrussTypes = oTrussTypes
        m_config = config
        m_AutoArrayVars = autoArrayVars

        GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)

        GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)

        'default focus
        GalvoLio.Utilities.FormUtils.AutoFocusControl.Bind(Me, OK_Button)
    End Sub

#Region "Form Management"
    Private Sub DialogChangeTrussType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'populate the combo
        ComboBoxTrussType.Items.Clear()
        ' When no entry has a matching UniqueId, nothing is selected, and OK then asks the user to
        ' select a truss type.
        For Each oTrussTypeItem As KeyValuePair(Of String, ElementType) In m_TrussTypes
            ComboBoxTrussType.Items.Add(oTrussTypeItem.Key)
            If m_TrussType.UniqueId = oTrussTypeItem.Value.UniqueId Then
                ComboBoxTrussType.SelectedItem = oTrussTypeItem.Key
            End If
        Next

        'correlation table
        m_configCorrelation = New Dictionary(Of String, Control)
        ' Each key must match a key in m_config, because SetControlValues and GetControlValues
        ' pair the entries through this table.
        m_configCorrelation("ActionNone") = RadioButtonActionNone
        m_configCorrelation("ActionMove") = RadioButtonActionMove
        m_configCorrelation("ActionCopy") = RadioButtonActionCopy
        m_configCorrelation("ActionArray") = RadioButtonActionArray
        m_configCorrelation("ActionAutoArray") = RadioButtonActionAutoArray
        m_configCorrelation("MoveCopyDistance") = TextBoxMoveCopyDistance
        m_configCorrelation("ArrayNumber") = TextBoxArrayNumber
        m_configCorrelation("IncrementNumber") = CheckBoxIncrementNumber
        m_configCorrelation("Pitch") = TextBoxPitch
        m_configCorrelation("PitchBottom") = TextBoxPitchBottom
        m_configCorrelation("HeelHeight") = TextBoxHeelHeight
        m_configCorrelation("ButtCut") = TextBoxButtCut
        m_configCorrelation("SetOverhang") = CheckBoxSetOverhang
        m_configCorrelation("OverhangStart") = TextBoxOverhangStart
        m_configCorrelation("OverhangEnd") = TextBoxOverhangEnd
        m_configCorrelation("Cantilever") = CheckBoxCantilever
        m_configCorrelation("HeelCantilever") = CheckBoxHeelCantilever
        m_configCorrelation("FlatStart") = CheckBoxFlatStart
        m_configCorrelation("FlatEnd") = CheckBoxFlatEnd

        'Modify enable
        MyGUI.ReadOnlyField(TextBoxPitch, m_config("Pitch").ToString = "")
        ' An empty config value locks its field: the text box becomes read-only or the check box
        ' is disabled. For example, Pitch = "" leaves TextBoxPitch read-only, and CheckField then
        ' always accepts it.
        MyGUI.ReadOnlyField(TextBoxPitchBottom, m_config("PitchBottom").ToString = "")
        MyGUI.ReadOnlyField(TextBoxHeelHeight, m_config("HeelHeight").ToString = "")
        MyGUI.ReadOnlyField(TextBoxButtCut, m_config("ButtCut").ToString = "")
        ' Check boxes are disabled rather than made read-only, so the disabled state is what makes
        ' CheckField skip them.
        CheckBoxSetOverhang.Enabled = m_config("SetOverhang").ToString <> ""
        CheckBoxCantilever.Enabled = m_config("Cantilever").ToString <> ""
        CheckBoxHeelCantilever.Enabled = m_config("HeelCantilever").ToString <> ""
        CheckBoxFlatStart.Enabled = m_config("FlatStart").ToString <> ""
        CheckBoxFlatEnd.Enabled = m_config("FlatEnd").ToString <> ""

        'set control values
        MyConfigForm.SetControlValues(m_config, m_configCorrelation)

        'refresh controls
        RefreshAdditionalAction()
        ' Runs after SetControlValues, so the overhang lock depends on the SetOverhang value just
        ' loaded. The refreshes run before CheckFields because visibility and read-only state
        ' decide which fields are validated.
        RefreshModification()

        'check for invalid fields
        CheckFields(False)

    End Sub

    Private Sub RefreshAdditionalAction()
        ' When auto array is not available but the loaded config selects it, the selection falls
        ' back to a plain array.
        If Not m_AutoArrayVars("enabled") And RadioButtonActionAutoArray.Checked Then
            RadioButtonActionArray.Checked = True
        End If
        ' Auto array fills distance and count from the preset values and forces increment
        ' numbering on. The two fields are then made read-only further down.
        If RadioButtonActionAutoArray.Checked Then
            CheckBoxIncrementNumber.Checked = True
            TextBoxMoveCopyDistance.Text = CStr(m_AutoArrayVars("MoveCopyDistance"))
            TextBoxArrayNumber.Text = CStr(m_AutoArrayVars("ArrayNumber"))
            CheckFields(False)
        End If
        RadioButtonActionAutoArray.Enabled = CBool(m_AutoArrayVars("enabled"))
        ' Distance shows for every action except None, and the count shows only for the array
        ' actions. So with None, all three inputs are hidden.
        TextBoxMoveCopyDistance.Visible = RadioButtonActionCopy.Checked Or RadioButtonActionMove.Checked Or RadioButtonActionArray.Checked Or RadioButtonActionAutoArray.Checked
        LabelDistance.Visible = TextBoxMoveCopyDistance.Visible
        TextBoxArrayNumber.Visible = RadioButtonActionArray.Checked Or RadioButtonActionAutoArray.Checked
        LabelNumber.Visible = TextBoxArrayNumber.Visible

        MyGUI.ReadOnlyField(TextBoxMoveCopyDistance, RadioButtonActionAutoArray.Checked)
        MyGUI.ReadOnlyField(TextBoxArrayNumber, RadioButtonActionAutoArray.Checked)
        ' The increment check box is visible for auto array but disabled there, because auto array
        ' always forces it on.
        CheckBoxIncrementNumber.Visible = RadioButtonActionCopy.Checked Or RadioButtonActionArray.Checked Or RadioButtonActionAutoArray.Checked
        CheckBoxIncrementNumber.Enabled = RadioButtonActionCopy.Checked Or RadioButtonActionArray.Checked
    End Sub

    Private Sub RefreshModification()
        ' An overhang field is editable only when its config value is non-empty and SetOverhang is
        ' checked.
        MyGUI.ReadOnlyField(TextBoxOverhangStart, m_config("OverhangStart").ToString = "" Or CheckBoxSetOverhang.Checked = False)
        MyGUI.ReadOnlyField(TextBoxOverhangEnd, m_config("OverhangEnd").ToString = "" Or CheckBoxSetOverhang.Checked = False)
    End Sub

    ''' <summary>
    ''' Uses And, which does not short-circuit, so every field is checked even after one fails, and
    ''' with showError each invalid field can report. The result is True only if all fields pass.
    ''' </summary>
    Private Function CheckFields(showError As Boolean) As Boolean
        Dim allOk As Boolean = True

        allOk = allOk And CheckField(TextBoxMoveCopyDistance, showError)
        allOk = allOk And CheckField(TextBoxArrayNumber, showError)
        allOk = allOk And CheckField(TextBoxPitch, showError)
        allOk = allOk And CheckField(TextBoxPitchBottom, showError)
        allOk = allOk And CheckField(TextBoxHeelHeight, showError)
        allOk = allOk And CheckField(TextBoxButtCut, showError)
        allOk = allOk And CheckField(TextBoxOverhangStart, showError)
        allOk = allOk And CheckField(TextBoxOverhangEnd, showError)

        Return allOk
    End Function

    ''' <summary>
    ''' errorOk is the third argument passed to MyGUI.CheckNumber. showError overrides forCalc, and
    ''' any control that is hidden, disabled or read-only forces it to False.
    ''' </summary>
    Private Function CheckField(ctrl As TextBox, Optional showError As Boolean = False, Optional forCalc As Boolean = False) As Boolean
        Dim errorOk As TriState = TriState.UseDefault
        If forCalc Then errorOk = TriState.False
        If showError Then errorOk = TriState.True
        If Not (ctrl.Visible And ctrl.Enabled And Not ctrl.ReadOnly) Then
            errorOk = TriState.False
        End If

        'get length format
        Dim fmt As Integer = GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.RoundLength(Util.MyUnitType.Length_real)

        Select Case ctrl.Name
            ' The name is matched both by a literal string and by the Name property. Pitch values
            ' must lie between 0 and 90.
            Case "TextBoxPitch", TextBoxPitchBottom.Name
                Dim res As Boolean = MyGUI.CheckNumber(ctrl, 0, 90, errorOk, fmt)
                ' A field that cannot be edited returns True whatever its text, so locked or
                ' hidden fields never block OK.
                If ctrl.Visible And ctrl.Enabled And Not ctrl.ReadOnly Then Return res Else Return True
            Case "TextBoxOverhangStart", "TextBoxOverhangEnd"
                ' Length bounds are given in millimetres, converted to user units and rounded to whole
                ' units.
                Dim res As Boolean = MyGUI.CheckNumber(ctrl, Math.Round(GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.MillimetersToUserUnits(-50000)), Math.Round(GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.MillimetersToUserUnits(50000)), errorOk, fmt)
                ' Overhang fields also count only while SetOverhang is checked. The bounds are
                ' ±50000 mm in user units.
                If ctrl.Visible And ctrl.Enabled And Not ctrl.ReadOnly And CheckBoxSetOverhang.Checked Then Return res Else Return True
            Case "TextBoxHeelHeight"
                ' Heel height uses the same ±50000 mm bounds as the overhangs.
                Dim res As Boolean = MyGUI.CheckNumber(ctrl, Math.Round(GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.MillimetersToUserUnits(-50000)), Math.Round(GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.MillimetersToUserUnits(50000)), errorOk, fmt)
                If ctrl.Visible And ctrl.Enabled And Not ctrl.ReadOnly Then Return res Else Return True
            Case "TextBoxButtCut"
                ' Butt cut must lie between 0 and 1000 mm, converted to user units.
                Dim res As Boolean = MyGUI.CheckNumber(ctrl, Math.Round(GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.MillimetersToUserUnits(0)), Math.Round(GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.MillimetersToUserUnits(1000)), errorOk, fmt)
                If ctrl.Visible And ctrl.Enabled And Not ctrl.ReadOnly Then Return res Else Return True
            Case "TextBoxMoveCopyDistance"
                ' Distance is limited to ±100000 mm. The error flag is also masked by visibility
                ' and enabled state here.
                Dim res As Boolean = MyGUI.CheckNumber(ctrl, Math.Round(GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.MillimetersToUserUnits(-100000)), Math.Round(GalvoLio.Truss.AssemblyTT.RT.Util.GuiUnits.MillimetersToUserUnits(100000)), errorOk And ctrl.Visible And ctrl.Enabled, fmt)
                If ctrl.Visible And ctrl.Enabled And Not ctrl.ReadOnly Then Return res Else Return True
            Case "TextBoxArrayNumber"
                ' The count must be a whole number from 1 to 100, which is why the format argument
                ' is 0 instead of fmt.
                Dim res As Boolean = MyGUI.CheckNumber(ctrl, 1, 100, errorOk And ctrl.Visible And ctrl.Enabled, 0)
                If ctrl.Visible And ctrl.Enabled And Not ctrl.ReadOnly Then Return res Else Return True
            Case Else
                ' Any other text box name reports an error and fails validation, so a new field
                ' needs its own Case before CheckFields or a Leave handler can use it.
                MsgBox("Error: CheckField: field '" & ctrl.Name & "' not supported", MsgBoxStyle.Exclamation, "CheckFieldError")
                Return False
        End Select

    End Function

    ''' <summary>
    ''' The order matters: the type must be selected, then every field must pass, and only then are
    ''' the values copied into m_config and the dialog closed.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles OK_Button.Click
        'security checks
        If ComboBoxTrussType.SelectedIndex < 0 Then
            MsgBox("Select truss type", MsgBoxStyle.Exclamation, "Select truss type")
            Exit Sub
        End If

        'set variable
        m_TrussType = m_TrussTypes(ComboBoxTrussType.SelectedItem.ToString)
        If Not CheckFields(True) Then Exit Sub

        'get values
        MyConfigForm.GetControlValues(m_config, m_configCorrelation)

        ' Callers detect acceptance through DialogResult.OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' GetControlValues is not called here, so m_config keeps the values it had when the dialog
    ''' opened.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each action radio button only recomputes visibility, read-only state and the auto array
    ''' presets.
    ''' </summary>
    Private Sub RadioButtonActionNone_Click(sender As Object, e As EventArgs) Handles RadioButtonActionNone.Click
        RefreshAdditionalAction()
    End Sub
    Private Sub RadioButtonActionMove_Click(sender As Object, e As EventArgs) Handles RadioButtonActionMove.Click
        RefreshAdditionalAction()
    End Sub
    Private Sub RadioButtonActionCopy_Click(sender As Object, e As EventArgs) Handles RadioButtonActionCopy.Click
        RefreshAdditionalAction()
    End Sub
    Private Sub RadioButtonActionArray_Click(sender As Object, e As EventArgs) Handles RadioButtonActionArray.Click
        RefreshAdditionalAction()
    End Sub
    Private Sub RadioButtonActionAutoArray_Click(sender As Object, e As EventArgs) Handles RadioButtonActionAutoArray.Click
        RefreshAdditionalAction()
    End Sub
    ''' <summary>
    ''' Leave validation uses the default showError of False. The sender is the text box itself and
    ''' is passed on as a TextBox.
    ''' </summary>
    Private Sub TextBoxMoveCopyDistance_Leave(sender As Object, e As EventArgs) Handles TextBoxMoveCopyDistance.Leave
        CheckField(sender)
    End Sub
    Private Sub TextBoxArrayNumber_Leave(sender As Object, e As EventArgs) Handles TextBoxArrayNumber.Leave
        CheckField(sender)
    End Sub
    Private Sub TextBoxPitch_Leave(sender As Object, e As EventArgs) Handles TextBoxPitch.Leave
        CheckField(sender)
    End Sub
    Private Sub TextBoxHeelHeight_Leave(sender As Object, e As EventArgs) Handles TextBoxHeelHeight.Leave
        CheckField(sender)
    End Sub
    Private Sub TextBoxButtCut_Leave(sender As Object, e As EventArgs) Handles TextBoxButtCut.Leave
        CheckField(sender)
    End Sub
    Private Sub TextBoxOverhangStart_Leave(sender As Object, e As EventArgs) Handles TextBoxOverhangStart.Leave
        CheckField(sender)
    End Sub
    Private Sub TextBoxOverhangEnd_Leave(sender As Object, e As EventArgs) Handles TextBoxOverhangEnd.Leave
        CheckField(sender)
    End Sub
    ''' <summary>
    ''' Switching SetOverhang locks or unlocks the two overhang fields at once.
    ''' </summary>
    Private Sub CheckBoxSetOverhang_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSetOverhang.CheckedChanged
        RefreshModification()
    End Sub
    Private Sub TextBoxPitchBottom_Leave(sender As Object, e As EventArgs) Handles TextBoxPitchBottom.Leave
        CheckField(sender)
    End Sub

#End Region

    ''' <summary>
    ''' F1 opens the application help instead of the default form help.
    ''' </summary>
    Private Sub DialogChangeTrussType_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        EHelpF1.OpenHelp()
    End Sub
End Class
