' Collects the options for generating trusses from a config dictionary and writes the user's
' choices back into that same dictionary. The constructor only stores its inputs, and the Load
' handler does the setup. It shows the read-only truss system values and fills one truss type
' combo box per group. It links config keys to controls, pushes the stored values into them, then
' applies defaults and enable rules. RefreshFields keeps each combo box's enabled state in step
' with its group's generate checkbox and is rerun by every checkbox handler. On OK the dialog
' checks that each checked group has a truss type and that the coping distance is valid, copies
' control values into m_config, converts the coping distance and closes with DialogResult.OK.
#Region "Imports"

Imports Tallenex.Revit.Libs
Imports GalvoLio.Truss.AssemblyTT.RT
Imports Autodesk.Revit.UI
Imports GalvoLio.Truss.AssemblyTT

#End Region ' Imports

''' <summary>
''' Modal dialog whose only output is the updated m_config plus its DialogResult.
''' </summary>
Public Class DialogGenerateTrusses
    ''' <summary>
    ''' Config values keyed by name. It is the caller's dictionary object, so the writes made on OK
    ''' are seen by the caller.
    ''' </summary>
    Public m_config As Dictionary(Of String, Object)
    '''
    ''' Dictionary with controls which related to config values 
    '''
    Private m_configCorrelation As Dictionary(Of String, Control)
    ''' <summary>
    ''' Stored by the constructor but not read anywhere in this class.
    ''' </summary>
    Private m_trussmode As String = ""
    Private m_uiApp As UIApplication = Nothing
    Private m_activeGroups As List(Of String)
    ''' <summary>
    ''' Group keys whose truss type combo box stays disabled even when the group is active and
    ''' checked.
    ''' </summary>
    Private m_disabledChoises As List(Of String)
    ''' <summary>
    ''' Maps a group key to the truss type names listed in that group's combo box. A group with no
    ''' entry gets an empty combo box.
    ''' </summary>
    Private m_TrussTypes As Dictionary(Of String, List(Of String))
    Private m_EnableCantilever As Boolean = False
    Private m_EnableNoPitch As Boolean = False
    ''' <summary>
    ''' Set of ComboBoxes corresponding to truss types
    ''' </summary>
    Private m_TTComboBoxes As Dictionary(Of String, ComboBox)
    ''' <summary>
    ''' Set of CheckBoxes for generate truss clauses
    ''' </summary>
    Private m_GenerateCheckBoxes As Dictionary(Of String, CheckBox)
    ''' <summary>
    ''' Only stores its arguments. Controls are filled in the Load handler, after the designer has
    ''' created them.
    ''' </summary>
    Sub New(config As Dictionary(Of String, Object), trussTypeNames As Dictionary(Of String, List(Of String)), activeGroups As List(Of String), disabledChoises As List(Of String), uiApp As UIApplication, enableCantilever As Boolean, enableNoPitch As Boolean, trussmode As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_config = config

        'indicate what truss types are currently active (exists in Truss system)
        '27.01.23
        'Set as global variable
        m_TrussTypes = trussTypeNames

        ' initialize ActiveGroups of trussElementTypeGroup
        m_activeGroups = activeGroups

        m_disabledChoises = disabledChoises
        m_uiApp = uiApp
        m_EnableCantilever = enableCantilever
        m_EnableNoPitch = enableNoPitch
        m_trussmode = trussmode

        GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)


        GalvoLio.Utilities.FormUtils.AutoFocusControl.Bind(
            Me,
            ButtonOK
            )
    End Sub

    '
    ' Form load event
    '
    Private Sub DialogGenerateTrusses_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load

        'Cope trusses by parameters
        Dim cope_trusses_by_params = DialogTrussDesignSettings.GetCopeTrussesByParams()
        ' Any nonzero setting counts as checked.
        CheckBoxCopeTrussesByParams.Checked = (cope_trusses_by_params <> 0)

        'METAL CHANGE
        If GalvoLio.Truss.AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then
            ' The loaded value is still shown, but the user cannot change it.
            Me.CheckBoxCopeTrussesByParams.Enabled = False
        End If

        'Set by Truss design settings dialog
        'no need to save it as checkbox changed event is available for each dialog
        Me.CheckBoxVerticalWebCut.Checked = MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id + "\" + CurrentComponent.Component.Definition.Id, "GenConfigCopeWebVerticalCutType", CoreConst.Cope_WebVerticalCutType)

        'Attach truss to the roof top faces
        '18.02.2025
        Me.CheckBoxAttachTrussToRoofTopFaces.Checked = MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id + "\" + CurrentComponent.Component.Definition.Id, "GenConfigTopFaces", CoreConst.Attach_truss_to_top_Face)
        '
        LabelTrussSystemName.Text = m_config("TrussSystemName")
        ' Stored lengths are formatted in project units for display only. They are not written
        ' back on OK.
        LabelTopChordBH.Text = Util.GuiUnits.Format(CType(m_config("TopChordB"), Double), Util.MyUnitType.Length, Util.MyUnitSystem.Project) + " x " +
            Util.GuiUnits.Format(CType(m_config("TopChordH"), Double), Util.MyUnitType.Length, Util.MyUnitSystem.Project)

        LabelSetBack.Text = Util.GuiUnits.Format(CType(m_config("SetBack"), Double), Util.MyUnitType.Length, Util.MyUnitSystem.Project)
        LabelSpan.Text = Util.GuiUnits.Format(CType(m_config("Span"), Double), Util.MyUnitType.Length, Util.MyUnitSystem.Project)

        ' This text box is not in m_configCorrelation, so OK_Button_Click converts it back by hand
        ' with UserUnitsToFeet.
        TextBoxCopingDistance.Text = Util.GuiUnits.Format(CType(m_config("CopingDistance"), Double), Util.MyUnitType.Length, Util.MyUnitSystem.Project)

        ' Maps config keys to controls. MyConfigForm uses it in both directions: SetControlValues
        ' on load and GetControlValues on OK. Each key must match a key in m_config.
        m_configCorrelation = New Dictionary(Of String, Control)

        m_configCorrelation("Cantilever") = CheckBoxCantilever
        m_configCorrelation("NoPitch") = CheckBoxNoPitch
        m_configCorrelation("GenerateJacksOnLeft") = CheckBoxGenerateJacksOnLeft
        m_configCorrelation("GenerateJacksOnRight") = CheckBoxGenerateJacksOnRight

        m_configCorrelation("UpdateFromRoof") = CheckBoxUpdateFromRoof

        m_configCorrelation("UpdateConnections") = CheckBoxUpdateConnections
        m_configCorrelation("CopeTrusses") = CheckBoxCopeTrusses
        m_configCorrelation("CutTrussElements") = CheckBoxCutTrussElements
        m_configCorrelation("LengthenTrusses") = CheckBoxLengthenTruss

        'Init truss type combo boxes
        m_TTComboBoxes = New Dictionary(Of String, ComboBox)
        ' These keys must be the same as the ones in m_GenerateCheckBoxes. RefreshFields and
        ' OK_Button_Click look up m_TTComboBoxes(key) with each checkbox key, and a missing key
        ' throws.
        m_TTComboBoxes("Common") = ComboBoxTTCommon
        m_TTComboBoxes("HipEnd") = ComboBoxTTHipEnd
        m_TTComboBoxes("Jack") = ComboBoxTTJack
        m_TTComboBoxes("HipGirder") = ComboBoxTTHipGirder
        m_TTComboBoxes("Gable") = ComboBoxTTGable
        m_TTComboBoxes("Valley") = ComboBoxTTValley
        m_TTComboBoxes("HipFrame") = ComboBoxTTHipFrame
        m_TTComboBoxes("JackRafter") = ComboBoxTTJackRafter
        m_TTComboBoxes("HipGirderRafter") = ComboBoxTTHipGirderRafter

        For Each pair As KeyValuePair(Of String, ComboBox) In m_TTComboBoxes
            Dim key = pair.Key
            Dim ctrl = pair.Value

            If m_TrussTypes.ContainsKey(key) Then
                For Each item In m_TrussTypes(key)
                    ctrl.Items.Add(item)
                Next
            End If
            ' Initial state only. RefreshFields later resets Enabled from the group's checkbox.
            ctrl.Enabled = (m_activeGroups.Contains(key) And Not m_disabledChoises.Contains(key))

            ' Registered under a prefixed key, for example "Common" becomes "TrussTypeCommon".
            m_configCorrelation("TrussType" + key) = ctrl
        Next
        '
        ' Init generate checkboxes
        m_GenerateCheckBoxes = New Dictionary(Of String, CheckBox)
        m_GenerateCheckBoxes("Common") = CheckBoxGenerateCommon
        m_GenerateCheckBoxes("HipEnd") = CheckBoxGenerateHipEnd
        m_GenerateCheckBoxes("Jack") = CheckBoxGenerateJack
        m_GenerateCheckBoxes("HipGirder") = CheckBoxGenerateHipGirder
        m_GenerateCheckBoxes("Gable") = CheckBoxGenerateGable
        m_GenerateCheckBoxes("Valley") = CheckBoxGenerateValley
        m_GenerateCheckBoxes("HipFrame") = CheckBoxGenerateHipFrame
        m_GenerateCheckBoxes("JackRafter") = CheckBoxGenerateJackRafter
        m_GenerateCheckBoxes("HipGirderRafter") = CheckBoxGenerateHipGirderRafter

        For Each pair As KeyValuePair(Of String, CheckBox) In m_GenerateCheckBoxes
            Dim key = pair.Key
            Dim ctrl = pair.Value

            '22.02.2021
            ctrl.Enabled = m_activeGroups.Contains(key)

            ' For example "Common" becomes "GenerateCommon".
            m_configCorrelation("Generate" + key) = ctrl
        Next

        ' Runs before the defaults below, so a restored selection is kept and index 0 is only a
        ' fallback.
        MyConfigForm.SetControlValues(m_config, m_configCorrelation)

        ' Validates without showing a message, and the result is ignored.
        CheckFields(False)

        '
        ' Set default value for empty ComboBoxes
        '

        '27.01.23
        'recode ComboBox values setting
        For Each pair As KeyValuePair(Of String, ComboBox) In m_TTComboBoxes
            Dim key = pair.Key
            Dim ctrl = pair.Value

            ' A list with items but no restored selection gets its first item. An empty list stays
            ' at -1.
            If ctrl.SelectedIndex = -1 And ctrl.Items.Count > 0 Then
                ctrl.SelectedIndex = 0
            End If

        Next
        '
        ' Set Enabled state for CheckBoxes
        For Each pair As KeyValuePair(Of String, CheckBox) In m_GenerateCheckBoxes
            Dim key = pair.Key
            Dim ctrl = pair.Value

            ' An inactive group is forced off even if the config had it checked, so
            ' GetControlValues writes it back as not generated.
            If (Not ctrl.Enabled) Then
                ctrl.Checked = False
            End If
        Next

        CheckBoxCantilever.Enabled = m_EnableCantilever
        CheckBoxNoPitch.Visible = m_EnableNoPitch
        ' The jack side options are hidden entirely when the jack group is not active.
        CheckBoxGenerateJacksOnLeft.Visible = CheckBoxGenerateJack.Enabled
        CheckBoxGenerateJacksOnRight.Visible = CheckBoxGenerateJack.Enabled

        '18.02.2021
        RefreshFields()
    End Sub

    ''' <summary>
    ''' A combo box is enabled only when its group is checked and not listed in m_disabledChoises.
    ''' The jack side checkboxes follow the jack checkbox the same way.
    ''' </summary>
    Private Sub RefreshFields()
        ' Set Enabled state for CheckBoxes
        For Each pair As KeyValuePair(Of String, CheckBox) In m_GenerateCheckBoxes
            Dim key As String = pair.Key
            Dim ctrl As CheckBox = pair.Value

            '18.02.2021
            m_TTComboBoxes(key).Enabled = ctrl.Checked And
                                        Not m_disabledChoises.Contains(key)

        Next
        '
        'Jacks on the left or on the right
        '29.01.2023
        CheckBoxGenerateJacksOnLeft.Enabled = CheckBoxGenerateJack.Checked
        CheckBoxGenerateJacksOnRight.Enabled = CheckBoxGenerateJack.Checked
    End Sub

    ''' <summary>
    ''' Combines each field check with And, so one failure makes the whole result False. A new text
    ''' field needs a line here and a Case in CheckField.
    ''' </summary>
    Private Function CheckFields(showError As Boolean) As Boolean

        Dim bOK = True

        bOK = bOK And CheckField(TextBoxCopingDistance, showError)
        '
        Return bOK

    End Function

    ''' <summary>
    ''' A hidden field always passes. The act value starts as UseDefault, becomes False when forCalc
    ''' is set, and becomes True when showError is set, so showError wins if both are given.
    ''' </summary>
    Private Function CheckField(ctrl As TextBox, Optional showError As Boolean = False, Optional forCalc As Boolean = False) As Boolean
        If Not ctrl.Visible Then Return True

        Dim act As TriState = TriState.UseDefault
        If forCalc Then
            act = TriState.False
        End If
        If showError Then
            act = TriState.True
        End If

        ' The number of decimals allowed for a length in project units is passed on to
        ' CheckNumber.
        Dim decimals As Integer = Util.GuiUnits.RoundLength(Util.MyUnitType.Length, Util.MyUnitSystem.Project)
        Select Case ctrl.Name
            Case "TextBoxCopingDistance"
                ' The 0 to 100 mm limits are converted to project units and rounded to whole
                ' numbers. In inches the upper limit is 3.94, which rounds to 4.
                Return MyGUI.CheckNumber(ctrl,
                    Math.Round(Util.GuiUnits.MillimetersToUserUnits(0, Util.MyUnitSystem.Project)),
                    Math.Round(Util.GuiUnits.MillimetersToUserUnits(100, Util.MyUnitSystem.Project)),
                    act, decimals)

            ' Any text box without its own Case fails and shows this message.
            Case Else
                MsgBox("Error: CheckField: field '" + ctrl.Name + "' not supported", vbExclamation, "CheckFieldError")
                Return False
        End Select
    End Function

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        '
        ' Check all details
        '
        For Each pair As KeyValuePair(Of String, CheckBox) In m_GenerateCheckBoxes
            Dim key As String = pair.Key
            Dim ctrl As CheckBox = pair.Value

            If (ctrl.Checked) Then
                Dim comboBox = m_TTComboBoxes(key)

                If (comboBox.SelectedIndex = -1) Then
                    comboBox.Focus()
                    MsgBox("Select truss type for group " + key + " or uncheck the group.", vbExclamation, "Error")
                    comboBox.Focus()
                    Exit Sub
                End If
            End If
        Next
        '
        ' Check all values
        '
        If (Not CheckFields(True)) Then
            Exit Sub
        End If

        MyConfigForm.GetControlValues(m_config, m_configCorrelation)

        'Convert datafield values from user units to internal units
        'Must be done after GetControlValues
        'For example for transfering values between components 
        'error on user input is monitored only in GetControlValues
        '

        Dim Value As Double = 0.0
        ' The text has already passed CheckFields. With millimetre project units, an entry of 50
        ' is stored as about 0.164 ft.
        Double.TryParse(TextBoxCopingDistance.Text, Value)
        Value = Util.GuiUnits.UserUnitsToFeet(Value, Util.MyUnitSystem.Project)
        m_config("CopingDistance") = Value

        '
        ' Close form
        DialogResult = DialogResult.OK
        ' DialogResult is set before Close, so the caller sees OK.
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click

        ' Nothing is written to m_config on this path.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

#Region "GenerateCheckBoxes Changed"

    ''' <summary>
    ''' All nine generate checkbox handlers call RefreshFields, so any toggle updates every combo
    ''' box and the jack side options.
    ''' </summary>
    Private Sub CheckBoxGenerateCommon_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGenerateCommon.CheckedChanged
        RefreshFields()
    End Sub

    Private Sub CheckBoxGenerateHipEnd_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGenerateHipEnd.CheckedChanged
        RefreshFields()
    End Sub

    Private Sub CheckBoxGenerateJack_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGenerateJack.CheckedChanged
        'Enable/disable Jack on left or on right
        RefreshFields()
    End Sub

    Private Sub CheckBoxGenerateHipGirder_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGenerateHipGirder.CheckedChanged
        RefreshFields()
    End Sub

    Private Sub CheckBoxGenerateGable_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGenerateGable.CheckedChanged
        RefreshFields()
    End Sub

    Private Sub CheckBoxGenerateValley_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGenerateValley.CheckedChanged
        RefreshFields()
    End Sub

    Private Sub CheckBoxGenerateHipFrame_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGenerateHipFrame.CheckedChanged
        '18.02.2021
        RefreshFields()
    End Sub

    Private Sub CheckBoxGenerateJackRafter_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGenerateJackRafter.CheckedChanged
        RefreshFields()
    End Sub

    Private Sub CheckBoxGenerateHipGirderRafter_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGenerateHipGirderRafter.CheckedChanged
        RefreshFields()
    End Sub

#End Region 'GenerateCheckBoxes Changed

    Private Sub DialogGenerateTrusses_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        ' F1 anywhere in the dialog opens the help.
        EHelpF1.OpenHelp()

    End Sub

End Class
