' Runs a modal dialog that edits rafter beam settings kept in a dictionary shared with the caller.
' The caller sets data, beamTypes and CurrentBeamType before showing it. Load reads the dictionary
' into the controls and picks which groups are visible. OK validates the size fields, converts
' lengths from user units back to feet, and writes the values into the same dictionary.
' DialogResult tells the caller whether anything was written.
Imports Tallenex.Gui
Imports Tallenex.Mui.Forms
Imports Tallenex.Revit.Libs
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.Utilities

Namespace GalvoLio.Revit.Rafter.Forms
Friend Class FormRafterUpdate
    Inherits MuiForm

    ''' <summary>
    ''' Must hold every key that Load reads before the form is shown, because a missing key makes
    ''' the Dictionary indexer throw. ButtonOK_Click writes the edited values back into this same
    ''' instance.
    ''' </summary>
    Public data As Dictionary(Of String, Object)
    Public beamTypes As List(Of FamilySymbolExt)
    Public CurrentBeamType As FamilySymbolExt

    Public Sub New()
        InitializeComponent()
        Utilities.FormUtils.TextRendering.Set(Me)
    End Sub

    Private Sub DialogCommonRafterUpdateConfig_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not CollectionUtils.IsNullOrEmpty(beamTypes) Then
            ' When a current type is given, events are turned off while DataSource is bound, so
            ' binding raises no SelectedIndexChanged. Without a current type the binding event may
            ' fill the size boxes from the first item.
            _proceed = CurrentBeamType Is Nothing
            ComboBoxBeamType.DataSource = beamTypes
            _proceed = True
            If CurrentBeamType IsNot Nothing Then
                ComboBoxBeamType.SelectedItem = CurrentBeamType
                ' Called directly so the size boxes are filled even if setting the selection
                ' raises no event.
                ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
            Else
                ComboBoxBeamType.SelectedIndex = 0
                ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
            End If

        End If

        TextBoxCutH.Text = GuiUnits.FeetToUserUnits(CDbl(data("Cut"))).ToString()
        GroupBoxUpdateMode.Visible = CBool(data("MultipleUpdate"))
        ' There are three layouts. Horizontal beams hide end cutting and justification. Rafter
        ' beams expose the end type combo and restore its index from "EndType". Any other beam
        ' offers only the cut-ends checkbox.
        If CBool(data("IsHorizontalBeams")) Then
            GroupBoxCutBeamEnds.Visible = False
            ComboBoxBeam.Enabled = False
            GroupBoxZDirJustifOfBeams.Visible = False
        ElseIf CBool(data("IsRafterBeam")) Then
            GroupBoxCutBeamEnds.Visible = False
            ComboBoxBeam.GuiInit()
            ComboBoxBeam.SelectedIndex = CInt(data("EndType"))
            GroupBoxZDirJustifOfBeams.Visible = False
        Else
            CheckBoxCutBeamEnds.Checked = CBool(data("CutBeamEnds"))
            ComboBoxBeam.Enabled = False

        End If

        RadioButtonJustificationBottom.Checked = CBool(data("JustificationBottom"))
        RadioButtonJustificationTop.Checked = Not CBool(data("JustificationBottom"))


        ' Validated with TriState.UseDefault, so loaded values are checked without forcing an
        ' error message.
        CheckField(TextBoxB)
        CheckField(TextBoxH)
        CheckField(TextBoxCutH)

        RefreshTextBoxes()

        Utilities.GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxBeamType)
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        If Not CheckField(TextBoxB, True) Then Exit Sub
        If Not CheckField(TextBoxH, True) Then Exit Sub
        ' Cut height is checked only for end types 1 and 3, the same indexes for which
        ' RefreshTextBoxes shows that field.
        Select Case ComboBoxBeam.SelectedIndex
            Case 1, 3
                If Not CheckField(TextBoxCutH, True) Then Exit Sub
        End Select

        data("EndType") = ComboBoxBeam.SelectedIndex
        ' Lengths are stored in feet. For example, a width typed in user units goes through
        ' UserUnitsToFeet before it is stored.
        data("b") = GuiUnits.UserUnitsToFeet(CDbl(TextBoxB.Text))
        data("h") = GuiUnits.UserUnitsToFeet(CDbl(TextBoxH.Text))
        data("Cut") = GuiUnits.UserUnitsToFeet(CDbl(TextBoxCutH.Text))
        data("ApplyToAll") = RadioApplyToAll.Checked
        data("CutBeamEnds") = CheckBoxCutBeamEnds.Checked
        data("JustificationBottom") = RadioButtonJustificationBottom.Checked
        DialogResult = DialogResult.OK
        Close()
    End Sub

    '<summary>
    'Check if values is between the given range
    '</summary>
    Private Function CheckField(ctrl As TextBox, Optional showError As Boolean = False, Optional forCalc As Boolean = False) As Boolean
        Dim result As Boolean
        ' Message mode is UseDefault unless forCalc gives False. showError is applied last and
        ' gives True, so it wins when both flags are set.
        Dim displayErrorMessage As TriState = TriState.UseDefault
        If forCalc Then
            displayErrorMessage = TriState.False
        End If
        If showError Then displayErrorMessage = TriState.True

        Dim Rifinitura As Integer = GuiUnits.RoundLength()

        Select Case ctrl.Name
            Case TextBoxB.Name, TextBoxH.Name
                ' ValueByUnitSystem picks the bounds by unit system: 1 to 3050 for one system,
                ' 0.03 to 120 for the other.
                result = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(1, 0.03), GuiUnits.ValueByUnitSystem(3050, 120), displayErrorMessage, Rifinitura)
            Case TextBoxCutH.Name
                result = MyGUI.CheckNumber(ctrl, 0, GuiUnits.ValueByUnitSystem(999, 47), displayErrorMessage, Rifinitura)
            Case Else
                GuiMessageBox.ShowError("Error: CheckField: field '" & ctrl.Name & "' not supported", "CheckFieldError")
                result = False
        End Select
        Return result
    End Function

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub TextBoxB_Leave(ByVal sender As Object, e As EventArgs) Handles TextBoxB.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxH_Leave(ByVal sender As Object, e As EventArgs) Handles TextBoxH.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxCutH_Leave(ByVal sender As Object, e As EventArgs) Handles TextBoxCutH.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub ComboBoxBeam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeam.SelectedIndexChanged
        RefreshTextBoxes()
    End Sub

    ''' <summary>
    ''' Hides the cut height label and box first, so any end type other than 1 or 3 leaves them
    ''' hidden.
    ''' </summary>
    Private Sub RefreshTextBoxes()
        LabelCutH.Visible = False
        TextBoxCutH.Visible = False

        Select Case ComboBoxBeam.SelectedIndex
            Case 1, 3
                LabelCutH.Visible = True
                TextBoxCutH.Visible = True
        End Select
    End Sub

    Private Sub FormRafterUpdate_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub
    Private _proceed As Boolean = True
    Private Sub ComboBoxBeamType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeamType.SelectedIndexChanged
        ' _proceed is False only while Load binds a list that has a preset current type. The other
        ' checks skip the events raised while the combo has no list or no selection.
        If _proceed AndAlso ComboBoxBeamType.DataSource IsNot Nothing AndAlso ComboBoxBeamType.SelectedItem IsNot Nothing Then
            Dim beamType As FamilySymbolExt = TryCast(ComboBoxBeamType.SelectedItem, FamilySymbolExt)
            ' Parameter values are read in feet, converted to user units, and rounded to
            ' GuiUnits.RoundLength digits.
            TextBoxB.Text =
            CStr(Math.Round(GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(beamType.Symbol, "b"))),
                       GuiUnits.RoundLength))
            TextBoxH.Text =
            CStr(Math.Round(GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(beamType.Symbol, "h", "d"))),
                       GuiUnits.RoundLength))

        End If
    End Sub

End Class
End Namespace
