' Dialog for editing hip or valley beam settings kept in the shared data dictionary. On load it
' fills the beam-type list from beamTypes, copies b and h from the selected family symbol, and
' restores the stored end type and cut height. On OK it validates the fields, writes EndType, b, h
' and Cut back in feet, and closes with DialogResult.OK. The caller must set data, including its
' BeamName, EndType and Cut entries, before the form loads; beamTypes and CurrentBeamType are
' optional. The cut-height field is shown and checked only for end types 1 and 3.
Imports Tallenex.Gui
Imports Tallenex.Mui
Imports Tallenex.Mui.Enums
Imports Tallenex.Revit
Imports Tallenex.Revit.Libs
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.Utilities
Imports Autodesk.Revit.DB
Imports System.ComponentModel

Namespace GalvoLio.Revit.Rafter.Forms
Friend Class FormHipValley
    Inherits Tallenex.Mui.Forms.MuiForm
    ''' <summary>
    ''' Read on load and updated on OK; length entries are stored in feet and EndType as the
    ''' end-type combo index.
    ''' </summary>
    Public data As Dictionary(Of String, Object)
    Public beamTypes As List(Of FamilySymbolExt)

    ''' <summary>
    ''' Gates ComboBoxBeamType_SelectedIndexChanged so that binding the data source does not fill B
    ''' and H from whichever item the list selects first.
    ''' </summary>
    Private _proceed As Boolean = True
    ''' <summary>
    ''' When set before load, this item is preselected and supplies the initial B and H.
    ''' </summary>
    Public CurrentBeamType As FamilySymbolExt

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        FormUtils.TextRendering.Set(Me)
    End Sub

    Private Sub DialogRafterConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MuiVariant = data("BeamName")

        If Not CollectionUtils.IsNullOrEmpty(beamTypes) Then
            ' set combo box for beam type
            _proceed = CurrentBeamType Is Nothing
            ComboBoxBeamType.DataSource = beamTypes
            _proceed = True
            If CurrentBeamType IsNot Nothing Then
                ComboBoxBeamType.SelectedItem = CurrentBeamType
                ' Called directly because assigning the already-selected item raises no change
                ' event, yet B and H must still come from this symbol.
                ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
            Else
                ComboBoxBeamType.SelectedIndex = 0
                ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
            End If
        End If

        MyGUI.ComboBoxInit(ComboBoxBeam, ImageListBeams, Nothing, False)
        ' EndType is an index into the beam image list, so 0 selects the first end-type picture.
        ComboBoxBeam.SelectedIndex = CInt(data("EndType"))
        TextBoxCutH.Text = CStr(GuiUnits.FeetToUserUnits(CDbl(data("Cut")), MyUnitSystem.Undefined))

        ' Checks the loaded values with the default error behaviour, without forcing messages.
        CheckField(TextBoxB)
        CheckField(TextBoxH)
        CheckField(TextBoxCutH)
        RefreshTextBoxes()

        GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxBeamType)
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click

        ' showError forces a message, and the first invalid field stops the save so the dialog
        ' stays open.
        If Not CheckField(TextBoxB, True) Then Return
        If Not CheckField(TextBoxH, True) Then Return
        Select Case ComboBoxBeam.SelectedIndex
            Case 1, 3
                If Not CheckField(TextBoxCutH, True) Then Return
        End Select

        data("EndType") = ComboBoxBeam.SelectedIndex
        data("b") = GuiUnits.UserUnitsToFeet(CDbl(TextBoxB.Text), MyUnitSystem.Undefined)
        data("h") = GuiUnits.UserUnitsToFeet(CDbl(TextBoxH.Text), MyUnitSystem.Undefined)
        ' Cut is saved even when its field is hidden; it then holds the loaded value.
        data("Cut") = GuiUnits.UserUnitsToFeet(CDbl(TextBoxCutH.Text), MyUnitSystem.Undefined)

        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' showError is applied after forCalc, so it wins when both are set. Limits come from
    ''' ValueByUnitSystem, which picks one of two figures by unit system: B and H use 1.0 or 0.03 up
    ''' to 3050 or 120, and cut height uses 0 up to 999 or 47.
    ''' </summary>
    Private Function CheckField(ctrl As TextBox, Optional showError As Boolean = False, Optional forCalc As Boolean = False) As Boolean

        Dim forceError As TriState = TriState.UseDefault
        If forCalc Then forceError = TriState.False
        If showError Then forceError = TriState.True
        Dim roundLength = GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined)
        Dim ret As Boolean
        Select Case ctrl.Name
            Case TextBoxB.Name, TextBoxH.Name
                ret = MyGUI.CheckNumber(ctrl, GuiUnits.ValueByUnitSystem(1.0, 0.03, MyUnitSystem.Undefined), GuiUnits.ValueByUnitSystem(3050, 120, MyUnitSystem.Undefined), forceError, roundLength)
            Case TextBoxCutH.Name
                ret = MyGUI.CheckNumber(ctrl, 0, GuiUnits.ValueByUnitSystem(999, 47, MyUnitSystem.Undefined), forceError, roundLength)
            Case Else
                ' An unsupported control is reported and counts as invalid.
                GuiMessageBox.ShowError("Error: CheckField: field '" + ctrl.Name + "' not supported", "CheckFieldError")
                ret = False
        End Select
        Return ret
    End Function

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TextBoxB_Leave(sender As Object, e As EventArgs) Handles TextBoxB.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxH_Leave(sender As Object, e As EventArgs) Handles TextBoxH.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub TextBoxCutH_Leave(sender As Object, e As EventArgs) Handles TextBoxCutH.Leave
        CheckField(CType(sender, TextBox))
    End Sub

    Private Sub ComboBoxBeam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeam.SelectedIndexChanged
        RefreshTextBoxes()
    End Sub

    Private Sub ComboBoxBeam_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ComboBoxBeam.DrawItem
        MyGUI.ComboBoxDrawItem(sender, e)
    End Sub

    Private Sub RefreshTextBoxes()
        LabelCutH.Visible = False
        TextBoxCutH.Visible = False
        ' Must match the end types checked in ButtonOK_Click, or a visible field would be saved
        ' unchecked.
        Select Case ComboBoxBeam.SelectedIndex
            Case 1, 3
                LabelCutH.Visible = True
                TextBoxCutH.Visible = True
        End Select
    End Sub

    Private Sub FormHipValley_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

    Private Sub ComboBoxBeamType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeamType.SelectedIndexChanged
        If Not _proceed Then Return
        If ComboBoxBeamType.DataSource Is Nothing Then Return
        If ComboBoxBeamType.SelectedItem Is Nothing Then Return
        Dim x = TryCast(ComboBoxBeamType.SelectedItem, FamilySymbolExt)
        ' The symbol's value in feet is converted to user units and rounded to the length rounding
        ' precision.
        TextBoxB.Text = CStr(Math.Round(GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(x.Symbol, "b", Nothing)), MyUnitSystem.Undefined), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined)))
        TextBoxH.Text = CStr(Math.Round(GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(x.Symbol, "h", "d")), MyUnitSystem.Undefined), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined)))
    End Sub
End Class
End Namespace
