' A dialog for rafter and beam creation settings that reads from and writes to the caller's `data`
' dictionary. The caller must set `data`, `beamTypes` and `familyKey` before the form loads. On
' load, the controls are filled from `data`, and the stored beam type is preselected by matching
' its text. Choosing a beam type copies that type's size parameters into the width and height
' boxes. Length boxes are checked when focus leaves them and again on OK, which writes every value
' back to `data` in feet; Cancel closes without writing.
Imports System.Drawing.Printing
Imports Autodesk.Revit.DB.Structure
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.Utilities
Imports GalvoLio.Repository
Imports GalvoLio.Revit.MenuBuilder
Imports Tallenex.Gui
Imports Tallenex.Revit.Libs
Imports Tallenex.Mui.Forms

Namespace GalvoLio.Revit.Rafter.Forms

Friend Class FormRafterCreate

    ''' <summary>
    ''' While False, the beam-type selection handler does nothing, so binding the DataSource cannot
    ''' overwrite the sizes before the real selection is made.
    ''' </summary>
    Dim _proceed As Boolean = True
    ''' <summary>
    ''' Keyed settings shared with the caller; lengths are stored in feet.
    ''' </summary>
    Public data As Dictionary(Of String, Object)
    Public beamTypes As List(Of FamilySymbolExt)
    ''' <summary>
    ''' Key in `data` that holds the chosen beam type's ToString text.
    ''' </summary>
    Public familyKey As String

    Public Sub New()
        InitializeComponent()
        GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)
    End Sub

    Private Sub DialogCommonRafterCreateConfig_Load(sender As Object, e As EventArgs) Handles Me.Load

        ''Beams Type
        If Not CollectionUtils.IsNullOrEmpty(beamTypes) Then
            Dim defFamilySymbolExt As FamilySymbolExt = Nothing
            ' The match is by exact string equality, and the first matching type wins.
            If Not String.IsNullOrWhiteSpace(data(familyKey)) Then
                defFamilySymbolExt = beamTypes.Find(Function(x) x.ToString() = data(familyKey))
            End If
            ' When a stored type exists, the handler is suppressed during binding, because binding
            ' would otherwise fire it for the first item. With no stored type, it is allowed to
            ' run.
            _proceed = (defFamilySymbolExt Is Nothing)
            ComboBoxBeamType.DataSource = beamTypes
            _proceed = True
            If defFamilySymbolExt IsNot Nothing Then
                ComboBoxBeamType.SelectedItem = defFamilySymbolExt
                ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
            Else
                ' The list is known to be non-empty here, so index 0 always exists.
                ComboBoxBeamType.SelectedIndex = 0
                ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
            End If
        End If

        ' Width and height are not read from `data`; they come only from the selected beam type's
        ' parameters.
        TextBoxCutH.Text = GuiUnits.FeetToUserUnits(data("Cut"))
        TextBoxSpacing.Text = GuiUnits.FeetToUserUnits(data("Spacing"))

        ' These checks pass no flags, so they use TriState.UseDefault for error display.
        CheckField(TextBoxB)
        CheckField(TextBoxH)
        CheckField(TextBoxCutH)
        CheckField(TextBoxSpacing)

        ' Three modes: horizontal beams lock the end-type combo and hide both direction groups.
        ' Rafter beams enable the combo with the stored end type. All other beams choose between
        ' horizontal and slope direction.
        If data("IsHorizontalBeams") Then
            GroupBoxDirectionOfBeams.Visible = False
            ComboBoxBeam.Enabled = False
            GroupBoxZDirJustifOfBeams.Visible = False
        ElseIf data("IsRafterBeam") Then
            GroupBoxDirectionOfBeams.Visible = False
            ComboBoxBeam.GuiInit()
            ComboBoxBeam.SelectedIndex = data("EndType")
            GroupBoxZDirJustifOfBeams.Visible = False
        Else
            ComboBoxBeam.Enabled = False
            If data("HorizontalDirection") Then
                RadioButtonDirectionHorizontal.Checked = True
            Else
                RadioButtonDirectionSlope.Checked = True
            End If
        End If

        If data("IsRafterBeam") Then
            GroupBoxCutBeamEnds.Visible = False
        Else
            CheckBoxCutBeamEnds.Checked = data("CutBeamEnds")
        End If

        ' Both radios are set explicitly so exactly one ends up checked whatever the stored flag
        ' was.
        RadioButtonJustificationBottom.Checked = data("JustificationBottom")
        RadioButtonJustificationTop.Checked = Not data("JustificationBottom")

        If data("RoofTop") Then
            RadioButtonRoofTop.Checked = True
        Else
            RadioButtonRoofBottom.Checked = True
        End If
        RefreshTextBoxes()
        ComboBoxBeamType.SetDropDownWidthByLongestText()
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click

        ' Validation stops at the first bad field and shows its error, so `data` stays unchanged.
        ' Cut height is checked only for end types 1 and 3, the same cases in which
        ' RefreshTextBoxes shows it.
        If Not CheckField(TextBoxB, True) OrElse Not CheckField(TextBoxH, True) Then Return
        If {1, 3}.Contains(ComboBoxBeam.SelectedIndex) AndAlso Not CheckField(TextBoxCutH, True) Then Return
        If Not CheckField(TextBoxSpacing, True) Then Return

        data("EndType") = ComboBoxBeam.SelectedIndex
        data("b") = GuiUnits.UserUnitsToFeet(TextBoxB.Text)
        data("h") = GuiUnits.UserUnitsToFeet(TextBoxH.Text)
        ' Cut is written even when its box is hidden and was not validated.
        data("Cut") = GuiUnits.UserUnitsToFeet(TextBoxCutH.Text)
        data("Spacing") = GuiUnits.UserUnitsToFeet(TextBoxSpacing.Text)
        data("HorizontalDirection") = RadioButtonDirectionHorizontal.Checked
        data("CutBeamEnds") = CheckBoxCutBeamEnds.Checked
        data("JustificationBottom") = RadioButtonJustificationBottom.Checked
        data("RoofTop") = RadioButtonRoofTop.Checked
        ' If no type is selected, the previous family entry in `data` is kept.
        If ComboBoxBeamType.DataSource IsNot Nothing AndAlso ComboBoxBeamType.SelectedItem IsNot Nothing Then
            data(familyKey) = ComboBoxBeamType.SelectedItem.ToString()
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Error display: forCalc gives TriState.False, showError overrides it with TriState.True, and
    ''' otherwise TriState.UseDefault applies. Each field has a pair of bounds chosen by unit system
    ''' and is rounded to the user length precision. Cut height alone accepts 0 as its minimum.
    ''' </summary>
    Private Function CheckField(ctrl As TextBox, Optional showError As Boolean = False, Optional forCalc As Boolean = False) As Boolean
        Dim _showError As TriState = TriState.UseDefault
        If forCalc Then _showError = TriState.False
        If showError Then _showError = TriState.True
        Dim _round = GuiUnits.RoundLength(MyUnitType.Length)
        Select Case ctrl.Name
            Case TextBoxB.Name, TextBoxH.Name
                Return MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(1, 0.03), GuiUnits.ValueByUnitSystem(3050, 120), _showError, _round)
            Case TextBoxSpacing.Name
                Return MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(1, 0.03), GuiUnits.ValueByUnitSystem(50000, 150), _showError, _round)
            Case TextBoxCutH.Name
                Return MyGUI.CheckNumber(ctrl, 0, GuiUnits.ValueByUnitSystem(999, 47), _showError, _round)
            Case Else
                ' A control name not listed here is reported and treated as invalid.
                GuiMessageBox.ShowError("Error: CheckField: field '" & ctrl.Name & "' not supported", "CheckFieldError")
                Return False
        End Select
    End Function

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leave handlers validate with default error display, so a bad entry does not block moving on.
    ''' </summary>
    Private Sub TextBoxB_Leave(sender As Object, e As EventArgs) Handles TextBoxB.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxH_Leave(sender As Object, e As EventArgs) Handles TextBoxH.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxCutH_Leave(sender As Object, e As EventArgs) Handles TextBoxCutH.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxSpacing_Leave(sender As Object, e As EventArgs) Handles TextBoxSpacing.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub ComboBoxBeam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeam.SelectedIndexChanged
        RefreshTextBoxes()
    End Sub

    ''' <summary>
    ''' End-type indexes 1 and 3 are the only ones that use a cut height, so its label and box
    ''' appear only for them.
    ''' </summary>
    Private Sub RefreshTextBoxes()
        Select Case ComboBoxBeam.SelectedIndex
            Case 1, 3
                LabelCutH.Visible = True
                TextBoxCutH.Visible = True
            Case Else
                LabelCutH.Visible = False
                TextBoxCutH.Visible = False
        End Select
    End Sub

    Private Sub FormRafterCreate_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub


    Private Sub ComboBoxBeamType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeamType.SelectedIndexChanged
        ' Skips updates while the DataSource is being bound in Load.
        If Not _proceed Then
            Return
        End If
        If ComboBoxBeamType.DataSource IsNot Nothing AndAlso ComboBoxBeamType.SelectedItem IsNot Nothing Then
            Dim family_sym As FamilySymbolExt = TryCast(ComboBoxBeamType.SelectedItem, FamilySymbolExt)

            ' `b` is read from the family symbol in feet, converted to user units and rounded to
            ' the length precision.
            TextBoxB.Text = Math.Round(GuiUnits.FeetToUserUnits(MyParameter.GetValue(family_sym.Symbol, "b")), GuiUnits.RoundLength(MyUnitType.Length))
            ' Both "h" and "d" are passed to MyParameter.GetValue for the height value.
            TextBoxH.Text = Math.Round(GuiUnits.FeetToUserUnits(MyParameter.GetValue(family_sym.Symbol, "h", "d")), GuiUnits.RoundLength(MyUnitType.Length))
        End If
    End Sub

End Class
End Namespace
