' Edits minimum-length settings held in a shared config dictionary through a Windows Forms dialog.
' On load, three config keys are mapped to text boxes and loaded into them, and the option check
' boxes are set to fixed states and hidden. RefreshForm then derives enablement and read-only
' state from those check boxes. Each text box is range-checked when focus leaves it. OK re-checks
' every field with errors shown, then copies the text boxes back into the same dictionary the
' caller passed in; Cancel closes without reading anything back.
Imports System.Windows.Forms
Imports Tallenex.Revit.Libs
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports GalvoLio.Utilities
Imports Microsoft.VisualBasic.Interaction

Public Class DialogConfigGridJackExpert
    ''' <summary>
    ''' This is the same dictionary instance the caller passed to the constructor, so values written
    ''' on OK are visible to the caller.
    ''' </summary>
    Public m_config As Dictionary(Of String, Object)
    ''' <summary>
    ''' Maps config keys to the text boxes that show them. It is built in Load and reused by OK, so
    ''' Load must run before OK.
    ''' </summary>
    Private m_configCorrelation As Dictionary(Of String, Control)

    Public Sub New(config As Dictionary(Of String, Object))
        InitializeComponent()
        ' Stores the reference, not a copy; nothing is read from it until Load.
        m_config = config

        FormUtils.TextRendering.Set(Me)
        FormUtils.AutoFocusControl.Bind(Me, OK_Button)
    End Sub

    Private Sub DialogConfigGridHip_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the BEV, BMD and BMV lengths are mapped, so the TEV box and the control-number box
        ' are neither loaded from nor saved to the config.
        m_configCorrelation = New Dictionary(Of String, Control)
        m_configCorrelation("MinLengthBEV") = TextBoxMinLengthBEV
        m_configCorrelation("MinLengthBMD") = TextBoxMinLengthBMD
        m_configCorrelation("MinLengthBMV") = TextBoxMinLengthBMV
        MyConfigForm.SetControlValues(m_config, m_configCorrelation)

        ' These check boxes get fixed states and are then hidden, so the user cannot change them
        ' and RefreshForm always starts from BEV, BMD and BMV on and TEV off.
        CheckBoxJackExpert.Checked = True
        CheckBoxMinLengthControl.Checked = True
        CheckBoxOnBEV.Checked = True
        CheckBoxOnBMD.Checked = True
        CheckBoxOnBMV.Checked = True
        CheckBoxOnTEV.Checked = False
        TextBoxJackTrussTypeControlNumber.Text = "1"

        LabelJackTrussTypeControlNumber.Visible = False
        TextBoxJackTrussTypeControlNumber.Visible = False
        CheckBoxJackExpert.Visible = False
        CheckBoxMinLengthControl.Visible = False
        CheckBoxOnBEV.Visible = False
        CheckBoxOnBMD.Visible = False
        CheckBoxOnBMV.Visible = False
        CheckBoxOnTEV.Visible = False
        LabelTEV.Visible = False
        PictureBoxTEV.Visible = False
        ' CheckField returns True for any hidden text box, so TEV and the control number never
        ' block OK.
        LabelMinLengthTEV.Visible = False
        TextBoxMinLengthTEV.Visible = False

        ' With TEV off, RefreshForm sets the summary box to Indeterminate, which still reads as
        ' Checked. The three visible length boxes therefore stay editable and keep their loaded
        ' values.
        RefreshForm()

        ' Validates silently, so values loaded from the config are checked without popping up
        ' errors.
        CheckFields(False)

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Values are copied back only when every visible field passes; otherwise the dialog stays
        ' open.
        If CheckFields(True) Then
            MyConfigForm.GetControlValues(m_config, m_configCorrelation)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses And rather than AndAlso, so every field is checked and can report its error even after
    ''' an earlier one fails. Errors for a length box are shown only when its matching On box is
    ''' checked.
    ''' </summary>
    Private Function CheckFields(showError As Boolean) As Boolean
        Dim errata As Boolean = True
        errata = errata And CheckField(TextBoxMinLengthBEV, showError And CheckBoxOnBEV.Checked)
        errata = errata And CheckField(TextBoxMinLengthBMD, showError And CheckBoxOnBMD.Checked)
        errata = errata And CheckField(TextBoxMinLengthBMV, showError And CheckBoxOnBMV.Checked)
        errata = errata And CheckField(TextBoxMinLengthTEV, showError And CheckBoxOnTEV.Checked)
        errata = errata And CheckField(TextBoxJackTrussTypeControlNumber, showError)
        Return errata
    End Function

    Private Function CheckField(ctrl As TextBox, Optional showError As Boolean = False, Optional forCalc As Boolean = False) As Boolean
        If Not ctrl.Visible Then Return True
        ' showError wins over forCalc: showError gives True, forCalc alone gives False, and
        ' neither leaves UseDefault, which is what the Leave handlers get.
        Dim TSshowError As TriState = TriState.UseDefault
        If forCalc = True Then TSshowError = TriState.False
        If showError = True Then TSshowError = TriState.True

        Dim roundLen As Integer = GuiUnits.RoundLength(MyUnitType.Millimeters, MyUnitSystem.Current)

        Select Case ctrl.Name
            case "TextBoxMinLengthBEV", "TextBoxMinLengthBMD", "TextBoxMinLengthBMV", "TextBoxMinLengthTEV"
                ' Bounds are 0 to 50000 mm, converted to the current units and rounded to whole
                ' units.
                Return MyGUI.CheckNumber(ctrl, Math.Round(GuiUnits.MillimetersToUserUnits(0, MyUnitSystem.Current)), Math.Round(GuiUnits.MillimetersToUserUnits(50000, MyUnitSystem.Current)), TSshowError, roundLen)
            Case "TextBoxJackTrussTypeControlNumber"
                ' The control number is checked against bounds of 1 and 10, rounded, with zero
                ' decimals.
                Return MyGUI.CheckNumber(ctrl, Math.Round(GuiUnits.MillimetersToUserUnits(1, MyUnitSystem.Current)), Math.Round(GuiUnits.MillimetersToUserUnits(10, MyUnitSystem.Current)), TSshowError, 0)
            Case Else
                ' An unlisted text box reports an error and fails, which also makes CheckFields
                ' fail.
                MsgBox("Error: CheckField: field '" & ctrl.Name & "' not supported", Buttons:=MsgBoxStyle.Exclamation, Title:="CheckFieldError")
                Return False
        End Select
    End Function

    Private Sub RefreshForm()
        ' BMV depends on BMD: clearing BMD also clears and disables BMV.
        CheckBoxOnBMV.Enabled = CheckBoxOnBMD.Checked
        If CheckBoxOnBMD.Checked = False Then CheckBoxOnBMV.Checked = False

        ' Summarises the four On boxes: all checked gives Checked, some gives Indeterminate, and
        ' none gives Unchecked. Checked is true for Indeterminate, so MinLengthControl stays
        ' enabled whenever any On box is set.
        If CheckBoxOnBEV.Checked And CheckBoxOnBMD.Checked And CheckBoxOnBMV.Checked And CheckBoxOnTEV.Checked Then
            CheckBoxJackExpert.CheckState = CheckState.Checked
        ElseIf CheckBoxOnBEV.Checked Or CheckBoxOnBMD.Checked Or CheckBoxOnBMV.Checked Or CheckBoxOnTEV.Checked Then
            CheckBoxJackExpert.CheckState = CheckState.Indeterminate
        Else
            CheckBoxJackExpert.CheckState = CheckState.Unchecked
        End If

        CheckBoxMinLengthControl.Enabled = CheckBoxJackExpert.Checked
        ' A length box is editable only while minimum-length control and its own On box are both
        ' checked.
        MyGUI.ReadOnlyField(TextBoxMinLengthBEV, Not (CheckBoxMinLengthControl.Checked And CheckBoxOnBEV.Checked))
        MyGUI.ReadOnlyField(TextBoxMinLengthBMD, Not (CheckBoxMinLengthControl.Checked And CheckBoxOnBMD.Checked))
        MyGUI.ReadOnlyField(TextBoxMinLengthBMV, Not (CheckBoxMinLengthControl.Checked And CheckBoxOnBMV.Checked))
        MyGUI.ReadOnlyField(TextBoxMinLengthTEV, Not (CheckBoxMinLengthControl.Checked And CheckBoxOnTEV.Checked))
        ' Turning minimum-length control off zeroes all four lengths, which is 0 in any units and
        ' so inside the 0 lower bound, then re-validates without messages.
        If CheckBoxMinLengthControl.Checked = False Then
            TextBoxMinLengthBEV.Text = "0"
            TextBoxMinLengthBMD.Text = "0"
            TextBoxMinLengthBMV.Text = "0"
            TextBoxMinLengthTEV.Text = "0"
            CheckFields(False)
        End If
    End Sub

    Private Sub TextBoxMinLengthBEV_Leave(sender As Object, e As EventArgs) Handles TextBoxMinLengthBEV.Leave
        ' sender is converted implicitly to TextBox, and validation uses the default error
        ' display.
        CheckField(sender)
    End Sub

    Private Sub TextBoxMinLengthBMD_Leave(sender As Object, e As EventArgs) Handles TextBoxMinLengthBMD.Leave
        CheckField(sender)
    End Sub

    Private Sub TextBoxMinLengthBMV_Leave(sender As Object, e As EventArgs) Handles TextBoxMinLengthBMV.Leave
        CheckField(sender)
    End Sub

    Private Sub TextBoxMinLengthTEV_Leave(sender As Object, e As EventArgs) Handles TextBoxMinLengthTEV.Leave
        CheckField(sender)
    End Sub

    Private Sub CheckBoxJackExpert_Click(sender As Object, e As EventArgs) Handles CheckBoxJackExpert.Click
        ' Copies the summary box's new state to all four On boxes, then RefreshForm recomputes the
        ' summary from them; for example, all four on gives Checked.
        CheckBoxOnBEV.Checked = CheckBoxJackExpert.Checked
        CheckBoxOnBMD.Checked = CheckBoxJackExpert.Checked
        CheckBoxOnBMV.Checked = CheckBoxJackExpert.Checked
        CheckBoxOnTEV.Checked = CheckBoxJackExpert.Checked

        RefreshForm()
    End Sub

    Private Sub CheckBoxMinLengthControl_Click(sender As Object, e As EventArgs) Handles CheckBoxMinLengthControl.Click
        RefreshForm()
    End Sub

    Private Sub CheckBoxOnBEV_Click(sender As Object, e As EventArgs) Handles CheckBoxOnBEV.Click
        RefreshForm()
    End Sub

    Private Sub CheckBoxOnBMD_Click(sender As Object, e As EventArgs) Handles CheckBoxOnBMD.Click
        RefreshForm()
    End Sub

    Private Sub CheckBoxOnBMV_Click(sender As Object, e As EventArgs) Handles CheckBoxOnBMV.Click
        RefreshForm()
    End Sub

    Private Sub CheckBoxOnTEV_Click(sender As Object, e As EventArgs) Handles CheckBoxOnTEV.Click
        RefreshForm()
    End Sub

    Private Sub TextBoxJackTrussTypeControlNumber_Leave(sender As Object, e As EventArgs) Handles TextBoxJackTrussTypeControlNumber.Leave
        CheckField(sender)
    End Sub

    Private Sub DialogConfigGridJackExpert_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        ' F1 on the dialog is routed to the help opener.
        EHelpF1.OpenHelp()
    End Sub
End Class
