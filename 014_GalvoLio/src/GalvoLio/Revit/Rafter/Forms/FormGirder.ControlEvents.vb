' Keeps the girder form's dependent values in step with user edits and passes pick requests back
' to the caller. Most handlers call CalculateLimits and then RefreshFields, always in that order
' when both run, and text-box Leave handlers then run CheckField on the box just left. Both pick
' buttons end the dialog with DialogResult.Retry, a Pick keyword and a snapshot of the controls in
' control_data, which the caller reads after Close. Choosing a beam type copies that type's b and
' h parameters, converted to user units, into TextBoxB and TextBoxH.
Imports System.Windows.Forms
Imports GalvoLio.ElementUtils.StorageClasses
Imports A = Tallenex.Gui
Imports Param = Tallenex.Revit.Libs.MyParameter
Imports ACG = Tallenex.Gui.GuiUnits

Namespace GalvoLio.Revit.Rafter.Forms
Partial Friend Class FormGirder
    Inherits Tallenex.Mui.Forms.MuiForm

    ''' <summary>
    ''' Leaving the distance box changes the limits, so they are recalculated before the fields are
    ''' refreshed; no CheckField follows here.
    ''' </summary>
    Private Sub TextBoxDistanceHorWall_Leave(sender As Object, e As EventArgs) Handles TextBoxDistanceHorWallOrBeam.Leave
        CalculateLimits()
        RefreshFields()
    End Sub

    ''' <summary>
    ''' A level change only refreshes the fields; the limits are left as they were.
    ''' </summary>
    Private Sub ComboBoxLevels_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxLevels.SelectedIndexChanged
        RefreshFields()
    End Sub

    ''' <summary>
    ''' The field check runs last, so it sees the limits and fields as already updated for the new
    ''' width.
    ''' </summary>
    Private Sub TextBoxB_Leave(sender As Object, e As EventArgs) Handles TextBoxB.Leave
        CalculateLimits()
        RefreshFields()
        CheckField(DirectCast(sender, TextBox), False, False)
    End Sub

    ''' <summary>
    ''' Height alone refreshes without recalculating limits, unlike TextBoxB above.
    ''' </summary>
    Private Sub TextBoxH_Leave(sender As Object, e As EventArgs) Handles TextBoxH.Leave
        RefreshFields()
        CheckField(DirectCast(sender, TextBox), False, False)
    End Sub

    ''' <summary>
    ''' The Handles clause, not the method name, decides which control fires this: here it is
    ''' RadioButtonRafterReadOnly.
    ''' </summary>
    Private Sub RadioButtonRafterModeNormal_Click(sender As Object, e As EventArgs) Handles RadioButtonRafterReadOnly.Click
        CalculateLimits()
        RefreshFields()
    End Sub

    Private Sub RadioButtonRafterModeModify_Click(sender As Object, e As EventArgs) Handles RadioButtonRafterModify.Click
        CalculateLimits()
        RefreshFields()
    End Sub

    Private Sub RadioButtonLeftCornerModeNormal_Click(sender As Object, e As EventArgs) Handles RadioButtonLeftBeamReadOnly.Click
        CalculateLimits()
        RefreshFields()
    End Sub

    Private Sub RadioButtonLeftCornerModeModify_Click(sender As Object, e As EventArgs) Handles RadioButtonLeftBeamModify.Click
        CalculateLimits()
        RefreshFields()
    End Sub

    Private Sub RadioButtonRightCornerModeNormal_Click(sender As Object, e As EventArgs) Handles RadioButtonRightBeamReadOnly.Click
        CalculateLimits()
        RefreshFields()
    End Sub

    Private Sub RadioButtonRightCornerModeModify_Click(sender As Object, e As EventArgs) Handles RadioButtonRightBeamModify.Click
        CalculateLimits()
        RefreshFields()
    End Sub

    ''' <summary>
    ''' The rafter width only refreshes; the rafter height and cut handlers below also recalculate
    ''' limits.
    ''' </summary>
    Private Sub TextBoxRafterB_Leave(sender As Object, e As EventArgs) Handles TextBoxRafterB.Leave
        RefreshFields()
        CheckField(DirectCast(sender, TextBox), False, False)
    End Sub

    Private Sub TextBoxRafterH_Leave(sender As Object, e As EventArgs) Handles TextBoxRafterH.Leave
        CalculateLimits()
        RefreshFields()
        CheckField(DirectCast(sender, TextBox), False, False)
    End Sub

    Private Sub TextBoxRafterHCut_Leave(sender As Object, e As EventArgs) Handles TextBoxRafterHCut.Leave
        CalculateLimits()
        RefreshFields()
        CheckField(DirectCast(sender, TextBox), False, False)
    End Sub

    Private Sub TextBoxLeftCornerB_Leave(sender As Object, e As EventArgs) Handles TextBoxLeftBeamB.Leave
        RefreshFields()
        CheckField(DirectCast(sender, TextBox), False, False)
    End Sub

    Private Sub TextBoxLeftCornerH_Leave(sender As Object, e As EventArgs) Handles TextBoxLeftBeamH.Leave
        CalculateLimits()
        RefreshFields()
        CheckField(DirectCast(sender, TextBox), False, False)
    End Sub

    Private Sub TextBoxRightCornerB_Leave(sender As Object, e As EventArgs) Handles TextBoxRightBeamB.Leave
        RefreshFields()
        CheckField(DirectCast(sender, TextBox), False, False)
    End Sub

    Private Sub TextBoxRightCornerH_Leave(sender As Object, e As EventArgs) Handles TextBoxRightBeamH.Leave
        CalculateLimits()
        RefreshFields()
        CheckField(DirectCast(sender, TextBox), False, False)
    End Sub

    ''' <summary>
    ''' Bound to RadioEndLeftConnected despite the method name; end-connection choices only refresh
    ''' fields.
    ''' </summary>
    Private Sub RadioEndLeftNotExtended_Click(sender As Object, e As EventArgs) Handles RadioEndLeftConnected.Click
        RefreshFields()
    End Sub

    ''' <summary>
    ''' Bound to RadioEndLeftNotConnected.
    ''' </summary>
    Private Sub RadioEndLeftExtended_Click(sender As Object, e As EventArgs) Handles RadioEndLeftNotConnected.Click
        RefreshFields()
    End Sub

    Private Sub RadioEndRightNotExtended_Click(sender As Object, e As EventArgs) Handles RadioEndRightConnected.Click
        RefreshFields()
    End Sub

    Private Sub RadioEndRightExtended_Click(sender As Object, e As EventArgs) Handles RadioEndRightNotConnected.Click
        RefreshFields()
    End Sub

    ''' <summary>
    ''' Retry plus the Pick keyword "wall or beam" tells the caller which pick to run; the control
    ''' snapshot goes into a fresh dictionary, replacing any earlier one.
    ''' </summary>
    Private Sub ButtonPickWallOrBeam_Click(sender As Object, e As EventArgs) Handles ButtonPickWallOrBeam.Click
        DialogResult = DialogResult.Retry
        Pick = "wall or beam"
        control_data = New Dictionary(Of String, Object)
        Tallenex.Revit.Libs.MyGUI.ControlsSerialize(Me, control_data)
        Close()
    End Sub

    Private Sub ButtonPickSourceGirder_Click(sender As Object, e As EventArgs) Handles ButtonPickSourceGirder.Click
        ' CheckField's True argument makes its Boolean result gate the pick: if TextBoxRafterH
        ' fails, the form stays open and nothing is serialized.
        If CheckField(TextBoxRafterH, True, False) Then

            DialogResult = DialogResult.Retry
            Pick = "source girder"
            control_data = New Dictionary(Of String, Object)
            Tallenex.Revit.Libs.MyGUI.ControlsSerialize(Me, control_data)
            Close()
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the newly checked and the unchecked button, so one switch can
    ''' run this pair twice.
    ''' </summary>
    Private Sub RadioButtonCutByHCut_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonCutByHCut.CheckedChanged
        CalculateLimits()
        RefreshFields()
    End Sub

    Private Sub RadioButtonTopCutBySlope_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonTopCutBySlope.CheckedChanged
        CalculateLimits()
        RefreshFields()
    End Sub

    Private Sub RadioButtonRotateBySlope_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonRotateBySlope.CheckedChanged
        CalculateLimits()
        RefreshFields()
    End Sub

    ''' <summary>
    ''' F1 anywhere on the form opens help through EHelpF1.
    ''' </summary>
    Private Sub FormGirder_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

    Private Sub ComboBoxBeamType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeamType.SelectedIndexChanged
        ' The _proceed flag and the two null checks suppress this handler while the combo is being
        ' bound or has no selection.
        If _proceed AndAlso ComboBoxBeamType.DataSource IsNot Nothing AndAlso ComboBoxBeamType.SelectedItem IsNot Nothing Then
            Dim selected_girder_beam_type As FamilySymbolExt = TryCast(ComboBoxBeamType.SelectedItem, FamilySymbolExt)
            ' The parameter is read in feet, converted with the Undefined unit system, then
            ' rounded to the digit count from RoundLength; with 2 digits, 0.24999 becomes 0.25.
            m_GirderBeamB = Math.Round(A.GuiUnits.FeetToUserUnits(CDbl(Param.GetValue(selected_girder_beam_type.Symbol, "b", Nothing)), A.MyUnitSystem.Undefined), ACG.RoundLength(A.MyUnitType.Length, A.MyUnitSystem.Undefined))
            ' Unlike b, the h lookup passes "d" as its third argument instead of Nothing.
            m_GirderBeamH = Math.Round(A.GuiUnits.FeetToUserUnits(CDbl(Param.GetValue(selected_girder_beam_type.Symbol, "h", "d")), A.MyUnitSystem.Undefined), ACG.RoundLength(A.MyUnitType.Length, A.MyUnitSystem.Undefined))
            ' Assigning the Double to Text converts it to a string, so the box shows the rounded
            ' value.
            TextBoxB.Text = m_GirderBeamB
            TextBoxH.Text = m_GirderBeamH
        End If
    End Sub
End Class
End Namespace
