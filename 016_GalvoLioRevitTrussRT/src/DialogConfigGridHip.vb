' A settings dialog for a hip grid end: it loads the jack-truss and corner-rafter values from a
' shared config dictionary into its controls, lets the user edit them, and writes them back only
' when OK passes validation. The constructor flags (hip girder, jack trusses, limited mode, grid
' end type, wrong calculated offset) fix which controls are enabled or read-only at load.
' RefreshForm then recomputes the state that depends on other controls, such as the checkbox and
' radio buttons, and is rerun after each relevant edit. CheckFields and CheckField do the range
' checks, silently during refresh and with errors on OK.
Imports Tallenex.Revit.Libs
Imports GalvoLio.Truss.AssemblyTT.RT

Public Class DialogConfigGridHip
    Dim m_HipGirder As Boolean = False
    Dim m_jackTruss As Boolean = False
    ''' <summary>
    ''' Holds the caller's dictionary object, not a copy, so writing back on OK changes the caller's
    ''' config directly.
    ''' </summary>
    Public m_config As Dictionary(Of String, Object)
    ''' <summary>
    ''' Maps each config key to the control that shows it; it is built on load and reused on OK, so
    ''' both directions use the same keys.
    ''' </summary>
    Dim m_configCorrelation As Dictionary(Of String, Control)
    Dim m_limitedMode As Boolean
    Dim m_GridEndType As String
    ''' <summary>
    ''' When set, the definable side jack offset stays editable whatever the radio buttons say, and
    ''' warning labels may appear.
    ''' </summary>
    Dim m_JackOffsetSideCalculatedIsWrong As Boolean
    ' constructor
    Public Sub New(ByVal hipGirder As Boolean, jackTrusses As Boolean, ByVal config As Dictionary(Of String, Object), ByVal gridEndType As String, limitedMode As Boolean, JackOffsetSideCalculatedIsWrong As Boolean)
        InitializeComponent()
        m_HipGirder = hipGirder
        m_jackTruss = jackTrusses
        m_config = config
        m_GridEndType = gridEndType
        m_limitedMode = limitedMode
        m_JackOffsetSideCalculatedIsWrong = JackOffsetSideCalculatedIsWrong
        ' Runs after InitializeComponent because it works on the controls that call creates.
        GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)
        GalvoLio.Utilities.FormUtils.AutoFocusControl.Bind(Me, OK_Button)

    End Sub
    Private Sub DialogConfigGridHip_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' These two conditions are exact opposites, so exactly one picture is shown: the girder
        ' picture only with jack trusses and no hip girder.
        PictureBoxRafter.Visible = m_HipGirder Or Not m_jackTruss
        PictureBoxGirder.Visible = Not m_HipGirder And m_jackTruss

        CheckBoxCornerRafters.Enabled = Not m_limitedMode

        LabelEndJackTrussNumber1.Enabled = m_jackTruss
        LabelEndJackTrussNumber2.Enabled = m_jackTruss
        MyGUI.ReadOnlyField(TextBoxEndJackTrussNumber, Not m_jackTruss)

        LabelSideJackTrussNumber1.Enabled = m_jackTruss
        LabelSideJackTrussNumber2.Enabled = m_jackTruss
        MyGUI.ReadOnlyField(TextBoxSideJackTrussNumber, Not m_jackTruss)

        ' Side jacks only connect to something when there are jacks and no hip girder, so the
        ' field is read-only otherwise.
        LabelSideJacksConnectTo1.Enabled = m_jackTruss And Not m_HipGirder
        LabelSideJacksConnectTo2.Enabled = m_jackTruss And Not m_HipGirder
        MyGUI.ReadOnlyField(TextBoxSideJacksConnectTo, Not (m_jackTruss And Not m_HipGirder))

        LabelJackOffsetEnd.Enabled = Not m_limitedMode And m_GridEndType = "Hip End"
        ' The end offset boxes are always read-only; RefreshForm copies their values from the side
        ' fields.
        MyGUI.ReadOnlyField(TextBoxJackOffsetEnd, True)
        LabelCorderRafterOffsetEnd.Enabled = Not m_limitedMode
        MyGUI.ReadOnlyField(TextBoxCornerRafterOffsetEnd, True)

        LabelJackOffsetSide.Enabled = Not m_limitedMode And m_GridEndType = "Hip End"
        RadioButtonPreDefinedFirstSideJackNot.Enabled = Not m_limitedMode And m_GridEndType = "Hip End"
        RadioButtonPreDefinedFirstSideJack.Enabled = Not m_limitedMode And m_GridEndType = "Hip End"
        LabelCornerRafterOffsetSide.Enabled = Not m_limitedMode
        ' This first read-only state is later overridden by RefreshForm, which also locks the
        ' field when corner rafters are unchecked.
        MyGUI.ReadOnlyField(TextBoxCornerRafterOffsetSide, m_limitedMode)
        MyGUI.ReadOnlyField(TextBoxJackOffsetSideCalculated, True)

        ' correlate config to controls
        m_configCorrelation = New Dictionary(Of String, Control)
        m_configCorrelation("CornerRafterOffset") = TextBoxCornerRafterOffsetSide
        m_configCorrelation("PreDefinedFirstSideJackNOT") = RadioButtonPreDefinedFirstSideJackNot
        m_configCorrelation("PreDefinedFirstSideJack") = RadioButtonPreDefinedFirstSideJack
        m_configCorrelation("JackOffsetCalculated") = TextBoxJackOffsetSideCalculated
        m_configCorrelation("JackOffsetDefinable") = TextBoxJackOffsetSideDefinable
        m_configCorrelation("EndJackTrussNumber") = TextBoxEndJackTrussNumber
        m_configCorrelation("SideJackTrussNumber") = TextBoxSideJackTrussNumber
        m_configCorrelation("SideJacksConnectTo") = TextBoxSideJacksConnectTo
        m_configCorrelation("CornerRafters") = CheckBoxCornerRafters
        ' Runs after the read-only setup and before RefreshForm, so the refresh sees the loaded
        ' values.
        MyConfigForm.SetControlValues(m_config, m_configCorrelation)
        ' update Gui
        RefreshForm()

    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' Validation with errors shown; on failure the dialog stays open and the config is left
        ' untouched.
        If CheckFields(True) = False Then
            Exit Sub
        End If
        ' update config from controls
        MyConfigForm.GetControlValues(m_config, m_configCorrelation)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Derives the dependent controls from the current control values; it ends with a silent
    ''' validation pass.
    ''' </summary>
    Private Sub RefreshForm()
        TextBoxCornerRafterOffsetEnd.Text = TextBoxCornerRafterOffsetSide.Text
        ' The end jack offset mirrors the side value the user chose: the definable one when the
        ' predefined radio is checked, otherwise the calculated one.
        TextBoxJackOffsetEnd.Text = If(RadioButtonPreDefinedFirstSideJack.Checked, TextBoxJackOffsetSideDefinable.Text, TextBoxJackOffsetSideCalculated.Text)
        LabelCorderRafterOffsetEnd.Enabled = CheckBoxCornerRafters.Checked
        ' Editable only if the calculated offset is flagged wrong, or if not limited, the
        ' predefined radio is checked and the type is "Hip End"; e.g. limited mode with no wrong
        ' flag gives read-only.
        MyGUI.ReadOnlyField(TextBoxJackOffsetSideDefinable, Not m_JackOffsetSideCalculatedIsWrong And (m_limitedMode Or Not RadioButtonPreDefinedFirstSideJack.Checked Or m_GridEndType <> "Hip End"))
        LabelCornerRafterOffsetSide.Enabled = CheckBoxCornerRafters.Checked
        MyGUI.ReadOnlyField(TextBoxCornerRafterOffsetSide, m_limitedMode Or Not CheckBoxCornerRafters.Checked)
        ' Warns only when the calculated offset is flagged wrong and the user still picked the
        ' calculated option.
        LabelJackOffsetSideCalculatedWrong1.Visible = m_JackOffsetSideCalculatedIsWrong And RadioButtonPreDefinedFirstSideJackNot.Checked
        LabelJackOffsetSideCalculatedWrong2.Visible = m_JackOffsetSideCalculatedIsWrong And RadioButtonPreDefinedFirstSideJackNot.Checked

        CheckFields(False)
    End Sub

    Private Function CheckFields(showError As Boolean) As Boolean
        ' AndAlso stops at the first failing field, so later fields are not checked in that pass;
        ' the leading True only keeps each line the same shape.
        Return True AndAlso
            CheckField(TextBoxJackOffsetSideCalculated, False) AndAlso
            CheckField(TextBoxJackOffsetSideDefinable, showError) AndAlso
            CheckField(TextBoxCornerRafterOffsetSide, showError) AndAlso
            CheckField(TextBoxEndJackTrussNumber, showError) AndAlso
            CheckField(TextBoxSideJackTrussNumber, showError) AndAlso
            CheckField(TextBoxSideJacksConnectTo, showError) AndAlso
            CheckField(TextBoxJackOffsetEnd, False) AndAlso
            CheckField(TextBoxCornerRafterOffsetEnd, False)
    End Function

    ''' <summary>
    ''' Checks one text box against the range for its name; hidden boxes always pass.
    ''' </summary>
    Private Function CheckField(ctrl As TextBox, Optional showError As Boolean = False, Optional forCalc As Boolean = False) As Boolean
        If Not ctrl.Visible Then Return True
        ' showError wins over forCalc because it is assigned last; if neither is set, UseDefault
        ' is passed on.
        Dim [error] As TriState = TriState.UseDefault
        If forCalc Then [error] = TriState.False
        If showError Then [error] = TriState.True
        ' The rounding precision for lengths in the current unit system, passed as CheckNumber's
        ' last argument; counts pass 0 instead.
        Dim userUnitUnderline As Integer = Util.GuiUnits.RoundLength(Util.MyUnitType.kLength, Util.MyUnitSystem.Current)
        Select Case ctrl.Name
            Case "TextBoxJackOffsetEnd", "TextBoxCornerRafterOffsetEnd", "TextBoxCornerRafterOffsetSide", "TextBoxJackOffsetSideCalculated", "TextBoxJackOffsetSideDefinable"
                ' Lengths must lie between 0 and 10000 mm, converted to user units and rounded.
                ' Boolean True is -1, so an enabled box passes the chosen mode through, while a
                ' disabled box (False, 0) always yields TriState.False.
                Return MyGUI.CheckNumber(ctrl, Math.Round(Util.GuiUnits.MillimetersToUserUnits(0, Util.MyUnitSystem.Current)), Math.Round(Util.GuiUnits.MillimetersToUserUnits(10000, Util.MyUnitSystem.Current)), ctrl.Enabled And [error], userUnitUnderline)
            Case "TextBoxEndJackTrussNumber", "TextBoxSideJackTrussNumber", "TextBoxSideJacksConnectTo"
                ' Truss counts and the connect-to value must be numbers from 1 to 10.
                Return MyGUI.CheckNumber(ctrl, 1, 10, ctrl.Enabled And [error], 0)
            Case Else
                ' Any box name not listed above fails with a message, so a newly validated box
                ' needs its name added to one of the cases.
                MsgBox("Error: CheckField: field '" + ctrl.Name + "' not supported", MsgBoxStyle.Exclamation, "CheckFieldError")
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Leave handlers for boxes that nothing else depends on only revalidate the box, with errors
    ''' off.
    ''' </summary>
    Private Sub TextBoxCornerRafterOffsetEnd_Leave(sender As Object, e As EventArgs) Handles TextBoxCornerRafterOffsetEnd.Leave
        CheckField(sender)
    End Sub

    Private Sub TextBoxJackOffsetEnd_Leave(sender As Object, e As EventArgs) Handles TextBoxJackOffsetEnd.Leave
        CheckField(sender)
    End Sub


    Private Sub TextBoxEndJackTrussNumber_Leave(sender As Object, e As EventArgs) Handles TextBoxEndJackTrussNumber.Leave
        CheckField(sender)
    End Sub

    ''' <summary>
    ''' Side fields that feed the mirrored end boxes run a full refresh instead, so the end values
    ''' update when focus leaves.
    ''' </summary>
    Private Sub TextBoxCornerRafterOffsetSide_Leave(sender As Object, e As EventArgs) Handles TextBoxCornerRafterOffsetSide.Leave
        RefreshForm()
    End Sub

    Private Sub TextBoxJackOffsetSideDefinable_Leave(sender As Object, e As EventArgs) Handles TextBoxJackOffsetSideDefinable.Leave
        RefreshForm()
    End Sub

    Private Sub TextBoxSideJackTrussNumber_Leave(sender As Object, e As EventArgs) Handles TextBoxSideJackTrussNumber.Leave
        CheckField(sender)
    End Sub

    Private Sub TextBoxSideJacksConnectTo_Leave(sender As Object, e As EventArgs) Handles TextBoxSideJacksConnectTo.Leave
        CheckField(sender)
    End Sub

    ''' <summary>
    ''' The checkbox controls whether the corner rafter offset fields are enabled, so a change needs
    ''' a refresh.
    ''' </summary>
    Private Sub CheckBoxCornerRafters_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCornerRafters.CheckedChanged
        RefreshForm()
    End Sub

    ' radiobutton for jack Offset on self side
    Private Sub RadioButtonPreDefinedFirstSideJackNot_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonPreDefinedFirstSideJackNot.CheckedChanged
        RefreshForm()
    End Sub

    ' radiobutton for jack Offset on self side
    Private Sub RadioButtonPreDefinedFirstSideJack_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonPreDefinedFirstSideJack.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub TextBoxCornerRafterOffsetSide_TextChanged(sender As Object, e As EventArgs) Handles TextBoxCornerRafterOffsetSide.TextChanged

    End Sub

    Private Sub TextBoxEndJackTrussNumber_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEndJackTrussNumber.TextChanged

    End Sub

    Private Sub DialogConfigGridHip_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        ' Handles the form's HelpRequested event, for example pressing F1.
        EHelpF1.OpenHelp()
    End Sub

End Class
