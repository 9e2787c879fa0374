' Keeps the ridge form's controls consistent with the chosen beam type, the centered or offset
' placement and the read-only or modify modes, and recalculates after edits. Every radio click and
' every beam type change goes through RefreshForm. RefreshForm first forces dependent choices,
' then sets visibility, enabled and read-only state, reloads stored values into locked fields and
' calls Calculate last. Field Leave handlers skip that layout pass and call Calculate directly.
' RefreshForm has two branches keyed on Core.MetalRafterBuild: the metal branch handles beam type
' indexes 0 and 1, and the other branch handles indexes 0 to 3.
Namespace GalvoLio.Revit.Rafter.Forms

Partial Friend Class FormRidge
    Inherits Tallenex.Mui.Forms.MuiForm



    ''' <summary>
    ''' Rebuilds form state from the current selections; onLoad is only forwarded to Calculate. The
    ''' order matters: forced choices such as Centered and H are set before the visibility lines
    ''' that read them, and Calculate runs last so it sees the reloaded field values.
    ''' </summary>
    Private Sub RefreshForm(Optional ByVal onLoad As Boolean = False)
        ' Metal build: index 0 is the only type that allows offset placement, and it owns the cut
        ' fields and the hip/valley groups; index 1 gets the top extension and the calculated-H
        ' options.
        If Core.MetalRafterBuild Then
            ' Offset is enabled only for index 0, and index 1 forces Centered just below. For
            ' example, switching to index 1 while offset disables the offset button and checks
            ' Centered, so the later Centered-dependent lines see True.
            RadioButtonOffseted.Enabled = ComboBoxBeamType.SelectedIndex = 0

            If ComboBoxBeamType.SelectedIndex = 1 Then
                RadioButtonCentered.Checked = True

            End If


            ' The top extension section appears only for index 1 here; each extension text box is
            ' editable only while its own radio button is checked.
            GroupBoxTopExtension.Visible = ComboBoxBeamType.SelectedIndex = 1
            RadioButtonTopExtensionLeft.Visible = ComboBoxBeamType.SelectedIndex = 1
            RadioButtonTopExtensionRight.Visible = ComboBoxBeamType.SelectedIndex = 1
            TextBoxTopExtensionLeft.Visible = ComboBoxBeamType.SelectedIndex = 1
            TextBoxTopExtensionRight.Visible = ComboBoxBeamType.SelectedIndex = 1
            LabelTopExtensionLeft.Visible = ComboBoxBeamType.SelectedIndex = 1
            LabelTopExtensionRight.Visible = ComboBoxBeamType.SelectedIndex = 1
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxTopExtensionLeft, Not RadioButtonTopExtensionLeft.Checked)
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxTopExtensionRight, Not RadioButtonTopExtensionRight.Checked)


            ' The top cut section is never shown in the metal build.
            GroupBoxTopCut.Visible = False
            LabelTopCut.Visible = False
            TextBoxTopCut.Visible = False

            ' The hip/valley groups need both index 0 and the advanced checkbox; And on two
            ' Booleans evaluates both sides and gives the logical result.
            GroupBoxEndHipValleyBeams.Visible = ComboBoxBeamType.SelectedIndex = 0 And CheckBoxAdvancedCornerRafterBeams.Checked
            GroupBoxStartHipValleyBeams.Visible = ComboBoxBeamType.SelectedIndex = 0 And CheckBoxAdvancedCornerRafterBeams.Checked

            ' In this build, the calculated-by-left option is cleared unless type 1 shows it.
            If ComboBoxBeamType.SelectedIndex <> 1 Then
                RadioButtonHCalculatedByLeft.Checked = False
            End If
            ' Index 0 shows no calculated-H options, since they appear only for index 1, so H is
            ' forced on to keep one height source selected.
            If ComboBoxBeamType.SelectedIndex = 0 And RadioButtonH.Checked = False Then
                RadioButtonH.Checked = True
            End If
            ' TextBoxH is editable only while H is the chosen source and is locked otherwise.
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxH, Not RadioButtonH.Checked)
            RadioButtonHCalculatedByLeft.Visible = ComboBoxBeamType.SelectedIndex = 1
            TextBoxCalcHLeft.Visible = ComboBoxBeamType.SelectedIndex = 1
            ' The right calculated option and both labels also require Centered; with offset
            ' placement only the left option and its text box remain.
            RadioButtonHCalculatedByRight.Visible = ComboBoxBeamType.SelectedIndex = 1 And RadioButtonCentered.Checked
            TextBoxCalcHRight.Visible = ComboBoxBeamType.SelectedIndex = 1 And RadioButtonCentered.Checked
            LabelHCalculatedByRight.Visible = ComboBoxBeamType.SelectedIndex = 1 And RadioButtonCentered.Checked
            LabelHCalculatedByLeft.Visible = ComboBoxBeamType.SelectedIndex = 1 And RadioButtonCentered.Checked

            ' Z offset shows for both indexes this branch handles, 0 and 1.
            GroupBoxZDirectionOffset.Visible = ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 1
            LabelZDirectionOffset.Visible = ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 1
            TextBoxZDirectionOffset.Visible = ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 1

            ' Rafter size fields lock in read-only mode, and their stored values are copied in
            ' after the branch.
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBLeft, RadioButtonRafterReadOnly.Checked)
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBRight, RadioButtonRafterReadOnly.Checked)
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHLeft, RadioButtonRafterReadOnly.Checked)
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHRight, RadioButtonRafterReadOnly.Checked)
            ' Hip/valley size fields lock in read-only mode and also whenever the matching
            ' m_*_type string is empty, so that side stays uneditable even in modify mode.
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBCLE, RadioButtonEndHipValleyReadOnly.Checked Or m_CLE_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBCRE, RadioButtonEndHipValleyReadOnly.Checked Or m_CRE_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHCLE, RadioButtonEndHipValleyReadOnly.Checked Or m_CLE_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHCRE, RadioButtonEndHipValleyReadOnly.Checked Or m_CRE_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBCLS, RadioButtonStartHipValleyReadOnly.Checked Or m_CLS_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBCRS, RadioButtonStartHipValleyReadOnly.Checked Or m_CRS_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHCLS, RadioButtonStartHipValleyReadOnly.Checked Or m_CLS_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHCRS, RadioButtonStartHipValleyReadOnly.Checked Or m_CRS_type = "")

            ' The H cut, seat cut and end cut fields belong to index 0 in the metal build.
            LabelRafterHCut.Visible = ComboBoxBeamType.SelectedIndex = 0
            TextBoxHCutLeft.Visible = ComboBoxBeamType.SelectedIndex = 0
            TextBoxHCutRight.Visible = ComboBoxBeamType.SelectedIndex = 0
            ' In offset mode the right H cut is locked because TextBoxHCutLeft_TextChanged copies
            ' the left value into it.
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHCutRight, RadioButtonOffseted.Checked)
            ' The per-side calculated cut values are shown only with centered placement.
            LabelRafterHCutCalculated.Visible = ComboBoxBeamType.SelectedIndex = 0 And RadioButtonCentered.Checked
            TextBoxHCutCL.Visible = ComboBoxBeamType.SelectedIndex = 0 And RadioButtonCentered.Checked
            TextBoxHCutCR.Visible = ComboBoxBeamType.SelectedIndex = 0 And RadioButtonCentered.Checked
            LabelRafterSeatCut.Visible = ComboBoxBeamType.SelectedIndex = 0
            TextBoxSeatCutLeft.Visible = ComboBoxBeamType.SelectedIndex = 0
            TextBoxSeatCutRight.Visible = ComboBoxBeamType.SelectedIndex = 0

            LabelRafterEndCut.Visible = ComboBoxBeamType.SelectedIndex = 0
            TextBoxEndCutLeft.Visible = ComboBoxBeamType.SelectedIndex = 0
            TextBoxEndCutRight.Visible = ComboBoxBeamType.SelectedIndex = 0
        Else
            ' Non-metal build: offset is allowed for indexes 0 and 1, while 2 and 3 force
            ' Centered. For example, selecting 3 while offset disables offset and checks Centered
            ' before the visibility lines read it.
            RadioButtonOffseted.Enabled = ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 1
            If ComboBoxBeamType.SelectedIndex = 2 Or ComboBoxBeamType.SelectedIndex = 3 Then
                RadioButtonCentered.Checked = True

            End If


            ' Index 2 owns the top extension section and index 3 owns the top cut section, so the
            ' two never show together.
            GroupBoxTopExtension.Visible = ComboBoxBeamType.SelectedIndex = 2
            RadioButtonTopExtensionLeft.Visible = ComboBoxBeamType.SelectedIndex = 2
            RadioButtonTopExtensionRight.Visible = ComboBoxBeamType.SelectedIndex = 2
            TextBoxTopExtensionLeft.Visible = ComboBoxBeamType.SelectedIndex = 2
            TextBoxTopExtensionRight.Visible = ComboBoxBeamType.SelectedIndex = 2
            LabelTopExtensionLeft.Visible = ComboBoxBeamType.SelectedIndex = 2
            LabelTopExtensionRight.Visible = ComboBoxBeamType.SelectedIndex = 2
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxTopExtensionLeft, Not RadioButtonTopExtensionLeft.Checked)
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxTopExtensionRight, Not RadioButtonTopExtensionRight.Checked)

            GroupBoxTopCut.Visible = ComboBoxBeamType.SelectedIndex = 3
            LabelTopCut.Visible = ComboBoxBeamType.SelectedIndex = 3
            TextBoxTopCut.Visible = ComboBoxBeamType.SelectedIndex = 3

            ' The hip/valley groups move to index 1 in this build and are still gated by the
            ' advanced checkbox.
            GroupBoxEndHipValleyBeams.Visible = ComboBoxBeamType.SelectedIndex = 1 And CheckBoxAdvancedCornerRafterBeams.Checked
            GroupBoxStartHipValleyBeams.Visible = ComboBoxBeamType.SelectedIndex = 1 And CheckBoxAdvancedCornerRafterBeams.Checked

            ' The right calculated-H option is visible only with Centered, so for index 0 in
            ' offset mode a hidden right selection is moved to the left option.
            If ComboBoxBeamType.SelectedIndex = 0 And RadioButtonOffseted.Checked And RadioButtonHCalculatedByRight.Checked Then
                RadioButtonHCalculatedByLeft.Checked = True
            End If

            ' Index 1 hides all calculated-H options, so H is forced on as the height source.
            If ComboBoxBeamType.SelectedIndex = 1 And RadioButtonH.Checked = False Then
                RadioButtonH.Checked = True
            End If
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxH, Not RadioButtonH.Checked)


            ' The calculated-H options show for indexes 0, 2 and 3; the right option and both
            ' labels also need Centered.
            RadioButtonHCalculatedByLeft.Visible = ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 2 Or ComboBoxBeamType.SelectedIndex = 3
            TextBoxCalcHLeft.Visible = ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 2 Or ComboBoxBeamType.SelectedIndex = 3
            RadioButtonHCalculatedByRight.Visible = (ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 2 Or ComboBoxBeamType.SelectedIndex = 3) And RadioButtonCentered.Checked
            TextBoxCalcHRight.Visible = (ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 2 Or ComboBoxBeamType.SelectedIndex = 3) And RadioButtonCentered.Checked
            LabelHCalculatedByRight.Visible = (ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 2 Or ComboBoxBeamType.SelectedIndex = 3) And RadioButtonCentered.Checked
            LabelHCalculatedByLeft.Visible = (ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 2 Or ComboBoxBeamType.SelectedIndex = 3) And RadioButtonCentered.Checked

            ' Z offset shows for indexes 1 to 3 but not for index 0 in this build.
            GroupBoxZDirectionOffset.Visible = ComboBoxBeamType.SelectedIndex = 1 Or ComboBoxBeamType.SelectedIndex = 2 Or ComboBoxBeamType.SelectedIndex = 3
            LabelZDirectionOffset.Visible = ComboBoxBeamType.SelectedIndex = 1 Or ComboBoxBeamType.SelectedIndex = 2 Or ComboBoxBeamType.SelectedIndex = 3
            TextBoxZDirectionOffset.Visible = ComboBoxBeamType.SelectedIndex = 1 Or ComboBoxBeamType.SelectedIndex = 2 Or ComboBoxBeamType.SelectedIndex = 3

            ' These follow the same locking rules as the metal branch, including the empty type
            ' string rule for the hip/valley fields.
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBLeft, RadioButtonRafterReadOnly.Checked)
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBRight, RadioButtonRafterReadOnly.Checked)
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHLeft, RadioButtonRafterReadOnly.Checked)
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHRight, RadioButtonRafterReadOnly.Checked)
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBCLE, RadioButtonEndHipValleyReadOnly.Checked Or m_CLE_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBCRE, RadioButtonEndHipValleyReadOnly.Checked Or m_CRE_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHCLE, RadioButtonEndHipValleyReadOnly.Checked Or m_CLE_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHCRE, RadioButtonEndHipValleyReadOnly.Checked Or m_CRE_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBCLS, RadioButtonStartHipValleyReadOnly.Checked Or m_CLS_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxBCRS, RadioButtonStartHipValleyReadOnly.Checked Or m_CRS_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHCLS, RadioButtonStartHipValleyReadOnly.Checked Or m_CLS_type = "")
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHCRS, RadioButtonStartHipValleyReadOnly.Checked Or m_CRS_type = "")

            ' The H cut and seat cut fields move to index 1, and the end cut fields also show for
            ' index 0.
            LabelRafterHCut.Visible = ComboBoxBeamType.SelectedIndex = 1
            TextBoxHCutLeft.Visible = ComboBoxBeamType.SelectedIndex = 1
            TextBoxHCutRight.Visible = ComboBoxBeamType.SelectedIndex = 1
            ' Offset mode locks the right H cut, which mirrors the left one as in the metal
            ' branch.
            Tallenex.Revit.Libs.MyGUI.ReadOnlyField(TextBoxHCutRight, RadioButtonOffseted.Checked)
            LabelRafterHCutCalculated.Visible = ComboBoxBeamType.SelectedIndex = 1 And RadioButtonCentered.Checked
            TextBoxHCutCL.Visible = ComboBoxBeamType.SelectedIndex = 1 And RadioButtonCentered.Checked
            TextBoxHCutCR.Visible = ComboBoxBeamType.SelectedIndex = 1 And RadioButtonCentered.Checked
            LabelRafterSeatCut.Visible = ComboBoxBeamType.SelectedIndex = 1
            TextBoxSeatCutLeft.Visible = ComboBoxBeamType.SelectedIndex = 1
            TextBoxSeatCutRight.Visible = ComboBoxBeamType.SelectedIndex = 1

            LabelRafterEndCut.Visible = ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 1
            TextBoxEndCutLeft.Visible = ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 1
            TextBoxEndCutRight.Visible = ComboBoxBeamType.SelectedIndex = 0 Or ComboBoxBeamType.SelectedIndex = 1

        End If

        ' In read-only mode the rafter boxes are overwritten with the stored m_b/m_h values on
        ' every refresh, so text typed before switching to read-only is replaced.
        If RadioButtonRafterReadOnly.Checked Then
            TextBoxBLeft.Text = m_b_Left
            TextBoxBRight.Text = m_b_Right
            TextBoxHLeft.Text = m_h_Left
            TextBoxHRight.Text = m_h_Right
        End If

        ' Both B fields are checked after the possible reload, so the check sees the final text.
        CheckField(TextBoxBLeft, False, False)
        CheckField(TextBoxBRight, False, False)

        ' The start and end hip/valley boxes are reloaded independently, each governed by its own
        ' read-only radio.
        If RadioButtonStartHipValleyReadOnly.Checked Then
            TextBoxBCLS.Text = m_CLS_b
            TextBoxHCLS.Text = m_CLS_h
            TextBoxBCRS.Text = m_CRS_b
            TextBoxHCRS.Text = m_CRS_h
        End If
        If RadioButtonEndHipValleyReadOnly.Checked Then
            TextBoxBCLE.Text = m_CLE_b
            TextBoxHCLE.Text = m_CLE_h
            TextBoxBCRE.Text = m_CRE_b
            TextBoxHCRE.Text = m_CRE_h
        End If

        ' Recalculates last, after all forced selections and reloads, passing onLoad through
        ' unchanged.
        Calculate(onLoad)

    End Sub


    ''' <summary>
    ''' Leave handlers only recalculate; a typed value changes no visibility or lock state here, so
    ''' the layout pass is skipped.
    ''' </summary>
    Private Sub TextBoxB_Leave(sender As Object, e As EventArgs) Handles TextBoxB.Leave
        Calculate(False)
    End Sub

    ''' <summary>
    ''' TextBoxH is the one field validated with CheckField before recalculating.
    ''' </summary>
    Private Sub TextBoxH_Leave(sender As Object, e As EventArgs) Handles TextBoxH.Leave
        CheckField(sender, False, False)
        Calculate(False)
    End Sub

    Private Sub TextBoxHLeft_Leave(sender As Object, e As EventArgs) Handles TextBoxHLeft.Leave
        Calculate(False)

    End Sub

    Private Sub TextBoxSlopeLeft_Leave(sender As Object, e As EventArgs) Handles TextBoxSlopeLeft.Leave
        Calculate(False)
    End Sub

    Private Sub TextBoxHRight_Leave(sender As Object, e As EventArgs) Handles TextBoxHRight.Leave
        Calculate(False)

    End Sub

    Private Sub TextBoxSlopeRight_Leave(sender As Object, e As EventArgs) Handles TextBoxSlopeRight.Leave
        Calculate(False)
    End Sub

    ''' <summary>
    ''' Captures the beam type index before swapping the image list and restores it afterwards, so
    ''' the selection is kept across the swap; the layout is then refreshed.
    ''' </summary>
    Private Sub RadioButtonOffsetedBeam_Click(sender As Object, e As EventArgs) Handles RadioButtonOffseted.Click
        Dim SelectedIndex As Integer = ComboBoxBeamType.SelectedIndex

        ' The list is chosen from RadioButtonCentered's state after the click, which is why this
        ' handler and the Centered one share identical logic.
        If RadioButtonCentered.Checked Then
            ComboBoxBeamType.GuiImageList = ImageListBeamTypeCentered
        Else
            ComboBoxBeamType.GuiImageList = ImageListBeamTypeOffseted
        End If


        ComboBoxBeamType.SelectedIndex = SelectedIndex
        RefreshForm(False)
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the offset handler: save the index, pick the list by Centered,
    ''' restore the index, then refresh.
    ''' </summary>
    Private Sub RadioButtonCenteredBeam_Click(sender As Object, e As EventArgs) Handles RadioButtonCentered.Click

        Dim SelectedIndex As Integer = ComboBoxBeamType.SelectedIndex

        If RadioButtonCentered.Checked Then
            ComboBoxBeamType.GuiImageList = ImageListBeamTypeCentered
        Else
            ComboBoxBeamType.GuiImageList = ImageListBeamTypeOffseted
        End If


        ComboBoxBeamType.SelectedIndex = SelectedIndex
        RefreshForm(False)

    End Sub

    ''' <summary>
    ''' H, calculated-by-left and calculated-by-right are kept mutually exclusive by hand. Choosing
    ''' H clears both calculated options, and choosing either calculated option clears H.
    ''' </summary>
    Private Sub RadioButtonH_Click(sender As Object, e As EventArgs) Handles RadioButtonH.Click
        If (RadioButtonH.Checked) Then
            RadioButtonHCalculatedByLeft.Checked = False
            RadioButtonHCalculatedByRight.Checked = False

        End If

        RefreshForm(False)

    End Sub

    ''' <summary>
    ''' This handler does not touch the right option. RefreshForm then reapplies the forced
    ''' selections for the current beam type, so H may be turned back on for index 0 in the metal
    ''' build or index 1 otherwise.
    ''' </summary>
    Private Sub RadioButtonHCalculatedByLeft_Click(sender As Object, e As EventArgs) Handles RadioButtonHCalculatedByLeft.Click
        If RadioButtonHCalculatedByLeft.Checked Then
            RadioButtonH.Checked = False
        End If

        RefreshForm(False)
    End Sub

    ''' <summary>
    ''' Mirrors the left handler: clearing H here can still be undone by RefreshForm's beam type
    ''' rules.
    ''' </summary>
    Private Sub RadioButtonHCalculatedByRight_Click(sender As Object, e As EventArgs) Handles RadioButtonHCalculatedByRight.Click
        If RadioButtonHCalculatedByRight.Checked Then
            RadioButtonH.Checked = False

        End If
        RefreshForm(False)
    End Sub

    ''' <summary>
    ''' Switching the rafter mode reruns the layout pass, so fields are relocked and, in read-only
    ''' mode, reloaded from stored values.
    ''' </summary>
    Private Sub RadioButtonRafterBeamsModeNormal_Click(sender As Object, e As EventArgs) Handles RadioButtonRafterReadOnly.Click
        RefreshForm(False)

    End Sub

    ''' <summary>
    ''' The end hip/valley mode switch refreshes so the end boxes are relocked and reloaded.
    ''' </summary>
    Private Sub RadioButtonEndCornerRafterBeamsModeNormal_Click(sender As Object, e As EventArgs) Handles RadioButtonEndHipValleyReadOnly.Click
        RefreshForm(False)

    End Sub

    ''' <summary>
    ''' The start hip/valley mode switch refreshes so the start boxes are relocked and reloaded.
    ''' </summary>
    Private Sub RadioButtonStartCornerRafterBeamsModeNormal_Click(sender As Object, e As EventArgs) Handles RadioButtonStartHipValleyReadOnly.Click
        RefreshForm(False)
    End Sub

    ''' <summary>
    ''' A beam type change drives all the index-based visibility, so the whole form is refreshed.
    ''' </summary>
    Private Sub ComboBoxBeamType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeamType.SelectedIndexChanged
        RefreshForm(False)
    End Sub


    ''' <summary>
    ''' H cut edits feed the calculation when focus leaves the box.
    ''' </summary>
    Private Sub TextBoxHCutLeft_Leave(sender As Object, e As EventArgs) Handles TextBoxHCutLeft.Leave
        Calculate(False)

    End Sub

    ''' <summary>
    ''' Offset placement keeps the right H cut equal to the left on every text change; RefreshForm
    ''' locks the right box in that mode, so this copy is its only source.
    ''' </summary>
    Private Sub TextBoxHCutLeft_TextChanged(sender As Object, e As EventArgs) Handles TextBoxHCutLeft.TextChanged
        If RadioButtonOffseted.Checked Then
            TextBoxHCutRight.Text = TextBoxHCutLeft.Text
        End If
    End Sub

    Private Sub TextBoxHCutRight_Leave(sender As Object, e As EventArgs) Handles TextBoxHCutRight.Leave
        Calculate(False)
    End Sub

    ''' <summary>
    ''' The end and start hip/valley fields recalculate on leave like the rafter fields, without a
    ''' layout pass.
    ''' </summary>
    Private Sub TextBoxBCLE_Leave(sender As Object, e As EventArgs) Handles TextBoxBCLE.Leave
        Calculate(False)
    End Sub

    Private Sub TextBoxBCRE_Leave(sender As Object, e As EventArgs) Handles TextBoxBCRE.Leave
        Calculate(False)
    End Sub


    Private Sub TextBoxHCLE_Leave(sender As Object, e As EventArgs) Handles TextBoxHCLE.Leave
        Calculate(False)

    End Sub

    Private Sub TextBoxHCRE_Leave(sender As Object, e As EventArgs) Handles TextBoxHCRE.Leave
        Calculate(False)
    End Sub

    ''' <summary>
    ''' The slope fields for the hip/valley beams also only trigger Calculate.
    ''' </summary>
    Private Sub TextBoxSlopeCLE_Leave(sender As Object, e As EventArgs) Handles TextBoxSlopeCLE.Leave
        Calculate(False)
    End Sub

    Private Sub TextBoxSlopeCRE_Leave(sender As Object, e As EventArgs) Handles TextBoxSlopeCRE.Leave
        Calculate(False)

    End Sub


    Private Sub TextBoxBCRS_Leave(sender As Object, e As EventArgs) Handles TextBoxBCRS.Leave
        Calculate(False)
    End Sub

    Private Sub TextBoxBCLS_Leave(sender As Object, e As EventArgs) Handles TextBoxBCLS.Leave
        Calculate(False)
    End Sub


    Private Sub TextBoxHCLS_Leave(sender As Object, e As EventArgs) Handles TextBoxHCLS.Leave
        Calculate(False)

    End Sub

    Private Sub TextBoxHCRS_Leave(sender As Object, e As EventArgs) Handles TextBoxHCRS.Leave
        Calculate(False)
    End Sub

    Private Sub TextBoxSlopeCLS_Leave(sender As Object, e As EventArgs) Handles TextBoxSlopeCLS.Leave
        Calculate(False)

    End Sub

    Private Sub TextBoxSlopeCRS_Leave(sender As Object, e As EventArgs) Handles TextBoxSlopeCRS.Leave
        Calculate(False)
    End Sub

    ''' <summary>
    ''' Modify mode clicks refresh too, which unlocks the fields whose type string is set.
    ''' </summary>
    Private Sub RadioButtonRafterBeamsModeModify_Click(sender As Object, e As EventArgs) Handles RadioButtonRafterModify.Click
        RefreshForm(False)
    End Sub

    Private Sub RadioButtonStartCornerRafterBeamsModeModify_Click(sender As Object, e As EventArgs) Handles RadioButtonStartHipValleyModify.Click
        RefreshForm(False)
    End Sub

    Private Sub RadioButtonEndCornerRafterBeamsModeModify_Click(sender As Object, e As EventArgs) Handles RadioButtonEndHipValleyModify.Click
        RefreshForm(False)
    End Sub

End Class


End Namespace
