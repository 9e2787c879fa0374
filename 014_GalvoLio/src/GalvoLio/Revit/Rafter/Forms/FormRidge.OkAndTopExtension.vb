' Collects the ridge beam settings from the dialog when the user confirms, and handles the smaller
' events that validate fields, recompute previews and pick a source ridge. The OK handler
' validates groups of text boxes with CheckField and copies them into the form's fields, leaving
' at the first failed check, then asks Calculate(False) whether the geometry works out before
' closing with OK. Several event handlers call Calculate(False) after a field loses focus or a
' side option changes, so the computed boxes track the input. Choosing an insert beam type fills
' the section boxes from that type's parameters.
Imports Tallenex.Revit.Libs
Imports Tallenex.Gui

Namespace GalvoLio.Revit.Rafter.Forms
''' <summary>
''' FormRidge handles the user input form for ridge beam parameters.
''' public members: m_b, m_h, m_z_offset, m_isTop
''' </summary>
Partial Friend Class FormRidge
    Inherits Tallenex.Mui.Forms.MuiForm

#Region "Variables"

#End Region 'Variables

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The beam type index means different things in the two modes: in a metal rafter build
        ' index 1 is the top extension and no plain top or top cut exists, while otherwise index 0
        ' is top, 2 top extension and 3 top cut. So index 1 in the non-metal mode sets all three
        ' flags False.
        If (Core.MetalRafterBuild) Then
            m_isTop = False
            m_isTopExtension = (ComboBoxBeamType.SelectedIndex = 1)
            m_isTopCut = False
        Else
            m_isTop = (ComboBoxBeamType.SelectedIndex = 0)
            m_isTopExtension = (ComboBoxBeamType.SelectedIndex = 2)
            m_isTopCut = (ComboBoxBeamType.SelectedIndex = 3)
        End If

        ' The fields are written as each check passes, so an early Exit Sub further down leaves
        ' the earlier fields already updated while the form stays open.
        m_isCentered = Me.RadioButtonCentered.Checked

        'Populates m_b / m_h by user input:
        'Top Ridge Sector
        If (Me.CheckField(Me.TextBoxB, True, False)) Then
            m_b = Me.TextBoxB.Text
            ' If none of the three height options is checked, m_h keeps its previous value.
            If (RadioButtonH.Checked) Then
                If (Not Me.CheckField(TextBoxH, True, False)) Then Exit Sub
                m_h = Me.TextBoxH.Text
            ElseIf (RadioButtonHCalculatedByLeft.Checked) Then
                If (Not Me.CheckField(TextBoxCalcHLeft, True, False)) Then Exit Sub
                m_h = Me.TextBoxCalcHLeft.Text
            ElseIf (RadioButtonHCalculatedByRight.Checked) Then
                If (Not Me.CheckField(TextBoxCalcHRight, True, False)) Then Exit Sub
                m_h = Me.TextBoxCalcHRight.Text
            End If
        Else
            Exit Sub
        End If

        'Edit Left / Right Beam sectors
        If (Me.RadioButtonRafterModify.Checked) Then
            ' Or, unlike OrElse, evaluates all four checks, so each box gets CheckField's
            ' treatment even after one of them fails.
            If (Not (Me.CheckField(TextBoxBLeft, True, False)) Or
                    Not (Me.CheckField(TextBoxBRight, True, False)) Or
                    Not (Me.CheckField(TextBoxHLeft, True, False)) Or
                    Not (Me.CheckField(TextBoxHRight, True, False))) Then
                Exit Sub
            Else
                m_b_Left = Me.TextBoxBLeft.Text
                m_b_Right = Me.TextBoxBRight.Text
                m_h_Left = Me.TextBoxHLeft.Text
                m_h_Right = Me.TextBoxHRight.Text
            End If
        End If

        ' Each of the four hip and valley corners is read only when its modify option is checked
        ' and its type string is not empty. A corner with an empty type keeps its old values.
        If (RadioButtonStartHipValleyModify.Checked And m_CLS_type <> "") Then
            If (Not (Me.CheckField(Me.TextBoxBCLS, True, False)) Or
                Not (Me.CheckField(Me.TextBoxHCLS, True, False))) Then
                Exit Sub
            Else
                m_CLS_b = Me.TextBoxBCLS.Text
                m_CLS_h = Me.TextBoxHCLS.Text
            End If
        End If
        If (RadioButtonStartHipValleyModify.Checked And m_CRS_type <> "") Then
            If (Not (Me.CheckField(Me.TextBoxBCRS, True, False)) Or
                Not (Me.CheckField(Me.TextBoxHCRS, True, False))) Then
                Exit Sub
            Else
                m_CRS_b = Me.TextBoxBCRS.Text
                m_CRS_h = Me.TextBoxHCRS.Text
            End If
        End If
        If (RadioButtonEndHipValleyModify.Checked And m_CLE_type <> "") Then
            If (Not (Me.CheckField(Me.TextBoxBCLE, True, False)) Or
                Not (Me.CheckField(Me.TextBoxHCLE, True, False))) Then
                Exit Sub
            Else
                m_CLE_b = Me.TextBoxBCLE.Text
                m_CLE_h = Me.TextBoxHCLE.Text
            End If
        End If
        If (RadioButtonEndHipValleyModify.Checked And m_CRE_type <> "") Then
            If (Not (Me.CheckField(Me.TextBoxBCRE, True, False)) Or
                Not (Me.CheckField(Me.TextBoxHCRE, True, False))) Then
                Exit Sub
            Else
                m_CRE_b = Me.TextBoxBCRE.Text
                m_CRE_h = Me.TextBoxHCRE.Text
            End If
        End If

        ' Every top variant forces both height cuts to zero. A centered ridge reads the CL/CR
        ' boxes, which Calculate fills; a non-centered one reads the Left/Right boxes, which are
        ' checked first unless z-offset priority mode locks them.
        If (m_isTop Or m_isTopExtension Or m_isTopCut) Then
            m_h_Cut_Left = 0.0
            m_h_Cut_Right = 0.0
        ElseIf (Me.RadioButtonCentered.Checked) Then
            m_h_Cut_Left = TextBoxHCutCL.Text
            m_h_Cut_Right = TextBoxHCutCR.Text
        Else
            ' In z-offset priority mode the Left/Right cut boxes are read without being checked.
            If Not m_z_offset_priority_mode AndAlso
               (Not Me.CheckField(TextBoxHCutLeft, True, False) OrElse
                Not Me.CheckField(TextBoxHCutRight, True, False)) Then
                Exit Sub
            End If
            m_h_Cut_Left = TextBoxHCutLeft.Text
            m_h_Cut_Right = TextBoxHCutRight.Text
        End If

        ' m_Ch_Top is zero for every variant except the top cut, which requires a valid
        ' TextBoxTopCut.
        If (m_isTopCut) Then
            If (Not CheckField(TextBoxTopCut, True, False)) Then
                Exit Sub
            Else
                m_Ch_Top = Me.TextBoxTopCut.Text
            End If
        Else
            m_Ch_Top = 0
        End If

        Dim Yes As Windows.Forms.DialogResult
        ' Only a Yes answer continues. No or Cancel leaves the dialog open, with the fields
        ' assigned above already changed.
        If (Calculate(False) = False) Then
            Yes = Tallenex.Mui.MuiMessageBox.ShowQuestion("Question_ErrorInCalculationsContinue", "There are errors in calculations. Do you want to continue?", Nothing, Nothing, Windows.Forms.MessageBoxButtons.YesNoCancel, Windows.Forms.MessageBoxIcon.Exclamation, Nothing, False)
        Else
            Yes = Windows.Forms.DialogResult.Yes
        End If

        If (Yes = Windows.Forms.DialogResult.Yes) Then
            ' These values are stored only once the calculation passed or the user accepted its
            ' errors.
            m_z_offset = Me.TextBoxZDirectionOffset.Text

            m_CLS_h_Cut = Me.TextBoxHCutCLS.Text
            m_CRS_h_Cut = Me.TextBoxHCutCRS.Text
            m_CLE_h_Cut = Me.TextBoxHCutCLE.Text
            m_CRE_h_Cut = Me.TextBoxHCutCRE.Text

            m_End_Cut_Left = TextBoxEndCutLeft.Text
            m_End_Cut_Right = TextBoxEndCutRight.Text

            m_Update_Roof_Rafter_Systems = CheckBoxUpdateRoofRafterSystems.Checked

            ' The OK result is set before Close so the caller sees OK as the dialog result.
            DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' The fields already written by an earlier failed OK attempt are not reset here.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The side width boxes are only checked on leaving, without a recalculation, unlike the top
    ''' extension and top cut boxes below.
    ''' </summary>
    Private Sub TextBoxBLeft_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBLeft.Leave
        Me.CheckField(sender, False, False)
    End Sub
    Private Sub TextBoxBRight_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBRight.Leave
        Me.CheckField(sender, False, False)
    End Sub

    Private Sub ButtonPickSourceRidge_Click(sender As Object, e As EventArgs) Handles ButtonPickSourceRidge.Click
        ' The dialog closes with a numeric result that is neither OK nor Cancel, after every
        ' control's state is stored in a new control_data dictionary by ControlsSerialize.
        DialogResult = 4

        'Serialize controls
        control_data = New Dictionary(Of String, Object)
        Tallenex.Revit.Libs.MyGUI.ControlsSerialize(Me, control_data)

        Me.Close()
    End Sub

    Private Sub RadioButtonTopExtensionLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTopExtensionLeft.Click
        ' Both top extension side options refresh the form layout first and then recompute with
        ' Calculate(False).
        Me.RefreshForm(False)
        Calculate(False)
    End Sub
    Private Sub RadioButtonTopExtensionRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTopExtensionRight.Click
        Me.RefreshForm(False)
        Calculate(False)
    End Sub
    Private Sub TextBoxTopExtensionLeft_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTopExtensionLeft.Leave
        ' The field is checked and the calculation is rerun with the new extension length whenever
        ' the box loses focus.
        Me.CheckField(sender, False, False)
        Calculate(False)
    End Sub
    Private Sub TextBoxTopExtensionRight_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTopExtensionRight.Leave
        Me.CheckField(sender, False, False)
        Calculate(False)
    End Sub

    Private Sub TextBoxTopCut_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTopCut.Leave
        Me.CheckField(sender, False, False)
        Calculate(False)
    End Sub

    Private Sub TextBoxH_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxH.TextChanged

    End Sub

    Private Sub RadioButtonTopExtensionLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTopExtensionLeft.CheckedChanged

    End Sub

    Private Sub FormRidge_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        ' F1 on the form opens the help through EHelpF1.
        EHelpF1.OpenHelp()
    End Sub

    Private Sub ComboBoxBeamTypeForInsert_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeamTypeForInsert.SelectedIndexChanged
        ' Nothing happens while _proceed is False, and also when the combo has no data source or
        ' no selected item.
        If _proceed Then
            If Me.ComboBoxBeamTypeForInsert.DataSource IsNot Nothing AndAlso ComboBoxBeamTypeForInsert.SelectedItem IsNot Nothing Then
                Dim d As GalvoLio.ElementUtils.StorageClasses.FamilySymbolExt
                d = TryCast(ComboBoxBeamTypeForInsert.SelectedItem, GalvoLio.ElementUtils.StorageClasses.FamilySymbolExt)

                ' The b and h parameters of the selected family symbol are converted from feet to
                ' user units. The h lookup also passes "d" to GetValue.
                m_b = GuiUnits.FeetToUserUnits(MyParameter.GetValue(d.Symbol, "b", Nothing), MyUnitSystem.Undefined)
                m_h = GuiUnits.FeetToUserUnits(MyParameter.GetValue(d.Symbol, "h", "d"), MyUnitSystem.Undefined)
                ' The text boxes show the values rounded to the length precision, while m_b and
                ' m_h keep the unrounded values until OK reads the boxes back.
                TextBoxB.Text = Math.Round(m_b, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
                TextBoxH.Text = Math.Round(m_h, GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            End If
        End If
    End Sub
End Class
End Namespace
