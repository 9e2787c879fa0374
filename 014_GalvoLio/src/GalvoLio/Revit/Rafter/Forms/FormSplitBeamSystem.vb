' Dialog for the settings used to split a beam system: a spacing and optional left and right
' offsets, from which it derives the other offset or the middle spacing. The caller passes a
' settings dictionary, and Load copies its values into the controls. OK or either pick button
' copies the values back before closing. The pick buttons close with Retry and record the side in
' Pick, so the caller can let the user pick and then show the form again. Editing the spacing, an
' offset or an offset checkbox reruns the recalculation so the derived fields stay consistent.
Imports Tallenex.Revit.Libs
Imports GalvoLio.Utilities

Namespace GalvoLio.Revit.Rafter.Forms
Friend Class FormSplitBeamSystem
    Inherits Tallenex.Mui.Forms.MuiForm

    ''' <summary>
    ''' Config refers to the caller's dictionary object, so values written back by the OK and pick
    ''' handlers are visible to the caller.
    ''' </summary>
    Public Sub New(ByRef config As Dictionary(Of String, Object))
        InitializeComponent()
        FormUtils.TextRendering.Set(Me)
        Me.Config = config
    End Sub


    ''' <summary>
    ''' Field initializers run before the constructor body, so this Nothing never overwrites the
    ''' dictionary assigned in New.
    ''' </summary>
    Public Config As Dictionary(Of String, Object) = Nothing 'Imposta tutta la mia form
    ''' <summary>
    ''' Set to "PickOffsetLeft" or "PickOffsetRight" when a pick button closes the form with Retry;
    ''' OK and Cancel leave it unchanged.
    ''' </summary>
    Public Pick As String = Nothing
    ''' <summary>
    ''' Controls whose values are loaded from and saved to Config. The two offset checkboxes are not
    ''' in this list, so their state does not pass through it.
    ''' </summary>
    Dim configCorrelation As List(Of Control)

    Private m_loaded As Boolean = False


    Private Sub DialogSpliBeamSystem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The control list, the initial values and the focus binding are set up only once per form
        ' instance.
        If Not m_loaded Then
            configCorrelation = New List(Of Control)
            configCorrelation.Add(TextBoxSpacing)
            configCorrelation.Add(TextBoxOffsetLeft)
            configCorrelation.Add(TextBoxOffsetRight)
            configCorrelation.Add(CheckBoxInsertMiddleBeam)
            configCorrelation.Add(RadioButtonPickOffsetLeftAlignLeft)
            configCorrelation.Add(RadioButtonPickOffsetLeftAlignMiddle)
            configCorrelation.Add(RadioButtonPickOffsetLeftAlignRight)
            configCorrelation.Add(RadioButtonPickOffsetRightAlignLeft)
            configCorrelation.Add(RadioButtonPickOffsetRightAlignMiddle)
            configCorrelation.Add(RadioButtonPickOffsetRightAlignRight)
            Tallenex.Gui.GuiControlValues.SetControlValues(Config, configCorrelation, False, False)

            'automative focus to OK (i.e. the default)
            FormUtils.AutoFocusControl.Bind(Me, ButtonOK)
        End If


        'reload new values of left and right offset
        If Config("PickOffsetLeftPickedNow") Then
            ' After a pick, Load expects Config to hold the PickedNow flag and the picked offset.
            ' The side is enabled, the offset is shown, and the flag is cleared so a later Load
            ' does not apply it again.
            CheckBoxOffsetLeft.Checked = True
            TextBoxOffsetLeft.GuiValue = Config("PickOffsetLeftOffset")
            Config("PickOffsetLeftPickedNow") = False
        End If
        ' Same handling for the right side.
        If Config("PickOffsetRightPickedNow") Then
            CheckBoxOffsetRight.Checked = True
            TextBoxOffsetRight.GuiValue = Config("PickOffsetRightOffset")
            Config("PickOffsetRightPickedNow") = False
        End If

        ' Refreshing after loading makes the read-only state and the derived fields match the
        ' loaded values.
        RefreshForm()

        m_loaded = True
    End Sub

    Private Sub RefreshForm()
        ' An offset box is editable only while its checkbox is checked; otherwise RecalculateForm
        ' computes its value.
        MyGUI.ReadOnlyField(TextBoxOffsetLeft, Not CheckBoxOffsetLeft.Checked)
        MyGUI.ReadOnlyField(TextBoxOffsetRight, Not CheckBoxOffsetRight.Checked)

        RecalculateForm()
    End Sub
    Private Sub RecalculateForm()
        'I've just changed something on the form
        'and I have to update all the form fields coherently
        If Config Is Nothing Then Exit Sub
        'spacing changed me -> I update offset if they are smaller than spacing
        If TextBoxSpacing.GuiCheck(False, False, False) Then
            ' Both offsets are capped at the current spacing.
            TextBoxOffsetLeft.GuiMax = TextBoxSpacing.GuiValue
            TextBoxOffsetRight.GuiMax = TextBoxSpacing.GuiValue
        End If

        'Offset check
        If TextBoxSpacing.GuiCheck(False, False, False) Then
            ' An offset below 0.0001 is treated as empty and replaced by the full spacing. For
            ' example, spacing 300 and offset 0 gives offset 300.
            If TextBoxOffsetLeft.GuiCheck(False, False, False) AndAlso TextBoxOffsetLeft.GuiValue < 0.0001 Then TextBoxOffsetLeft.GuiValue = TextBoxSpacing.GuiValue
            If TextBoxOffsetRight.GuiCheck(False, False, False) AndAlso TextBoxOffsetRight.GuiValue < 0.0001 Then TextBoxOffsetRight.GuiValue = TextBoxSpacing.GuiValue
        End If

        'splignamento beam system calculation
        If CheckBoxOffsetLeft.Checked And CheckBoxOffsetRight.Checked Then
            ' With both offsets fixed, the middle gap absorbs what is left over on each side.
            ' Example: spacing 300, LengthLeft 1050, offsetLeft 100 gives 1300 needed and
            ' newSpacingLeft 300-250=50; LengthRight 800, offsetRight 200 gives 800 and 300;
            ' middle 350. If any field is invalid, the middle shows 0.
            If TextBoxSpacing.GuiCheck(False, False, False) And TextBoxOffsetLeft.GuiCheck(False, False, False) And TextBoxOffsetRight.GuiCheck(False, False, False) Then
                Dim spacing As Double = TextBoxSpacing.GuiValue
                Dim offsetLeft As Double = TextBoxOffsetLeft.GuiValue
                Dim offsetRight As Double = TextBoxOffsetRight.GuiValue

                Dim adjustedLengthLeft As Double = CalculateLengthNeeded(offsetLeft, Config("LengthLeft"), spacing)
                Dim adjustedLengthRight As Double = CalculateLengthNeeded(offsetRight, Config("LengthRight"), spacing)


                Dim newSpacingLeft As Double = spacing - (adjustedLengthLeft - CDbl(Config("LengthLeft")))
                Dim newSpacingRight As Double = spacing - (adjustedLengthRight - CDbl(Config("LengthRight")))

                Dim middleSpacinng As Double = newSpacingLeft + newSpacingRight

                TextBoxMiddle.GuiValue = middleSpacinng
            Else
                TextBoxMiddle.GuiValue = 0
            End If

            ' Exiting here stops the single-side branches below from overwriting the result.
            Exit Sub
        End If

        If CheckBoxOffsetLeft.Checked Then
            ' With only the left offset fixed, the right offset is the leftover of the total
            ' length after whole spacings, and the middle equals the spacing. Example: lengths
            ' 1050 and 800, offset 100, spacing 300 gives 1750 Mod 300 = 250.
            If TextBoxSpacing.GuiCheck(False, False, False) And TextBoxOffsetLeft.GuiCheck(False, False, False) Then
                Dim spacing As Double = TextBoxSpacing.GuiValue
                Dim offset As Double = TextBoxOffsetLeft.GuiValue

                Dim lengthLeft As Double = Config("LengthLeft")
                Dim lengthRight As Double = Config("LengthRight")
                Dim x1 = (lengthLeft + lengthRight - offset) Mod spacing

                TextBoxOffsetRight.GuiValue = x1
                TextBoxMiddle.GuiValue = spacing
            Else
                TextBoxOffsetRight.GuiValue = 0
                TextBoxMiddle.GuiValue = 0
            End If

            Exit Sub
        End If


        If CheckBoxOffsetRight.Checked Then
            ' Mirror of the left-only case, deriving the left offset.
            If TextBoxSpacing.GuiCheck(False, False, False) And TextBoxOffsetRight.GuiCheck(False, False, False) Then
                Dim spacing As Double = TextBoxSpacing.GuiValue
                Dim offset As Double = TextBoxOffsetRight.GuiValue

                Dim lengthLeft As Double = Config("LengthLeft")
                Dim lengthRight As Double = Config("LengthRight")
                Dim x1 = (lengthLeft + lengthRight - offset) Mod spacing

                TextBoxOffsetLeft.GuiValue = x1
                TextBoxMiddle.GuiValue = spacing
            Else
                TextBoxOffsetLeft.GuiValue = 0
                TextBoxMiddle.GuiValue = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the offset plus enough whole spacings to reach at least length. Example: offset 100,
    ''' length 1050, spacing 300 gives 100+3*300=1000, which is below 1050, so the result is 1300.
    ''' The second check adds one more spacing if the total is still short.
    ''' </summary>
    Private Function CalculateLengthNeeded(offset As Double, length As Double, spacing As Double) As Double
        Dim baseLength As Double = offset + Math.Truncate(length / spacing) * spacing

        ' Aggiungi la lunghezza della trave per coprire completamente l'ultimo intervallo
        If baseLength < length Then
            baseLength += spacing
        End If

        ' Verifica se la seconda trave copre l'intervallo fino all'offset specificato
        If baseLength < length Then
            baseLength += spacing
        End If

        Return baseLength

    End Function

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' Values are saved and the form closes only if every field validates; otherwise the form
        ' stays open.
        If GuiCheckAll(True, False, False) Then
            Tallenex.Gui.GuiControlValues.GetControlValues(Config, configCorrelation)
            Me.DialogResult = DialogResult.OK ' close MyForm
            Close() 'conferma
        End If
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel ' close MyForm
        Close() 'annulla
    End Sub

    Private Sub ButtonPickOffsetLeft_Click(sender As Object, e As EventArgs) Handles ButtonPickOffsetLeft.Click
        ' Values are saved before closing so they survive while the user picks. Retry with Pick
        ' set tells the caller which offset to pick.
        If GuiCheckAll(True, False, False) Then
            Tallenex.Gui.GuiControlValues.GetControlValues(Config, configCorrelation)
            Pick = "PickOffsetLeft"
            Me.DialogResult = DialogResult.Retry
            Me.Close()
        End If

    End Sub
    Private Sub ButtonPickOffsetRight_Click(sender As Object, e As EventArgs) Handles ButtonPickOffsetRight.Click
        ' Mirror of the left pick for the right offset.
        If GuiCheckAll(True, False, False) Then
            Tallenex.Gui.GuiControlValues.GetControlValues(Config, configCorrelation)
            Pick = "PickOffsetRight"
            Me.DialogResult = DialogResult.Retry
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Recalculation runs when focus leaves the spacing or an offset box, not on every keystroke.
    ''' </summary>
    Private Sub TextBoxOffsetLeft_GuiLeave(ByVal Sender As Control, ByVal e As EventArgs) Handles TextBoxOffsetLeft.GuiLeave
        RecalculateForm()
    End Sub

    Private Sub TextBoxOffsetRight_GuiLeave(ByVal Sender As Control, ByVal e As EventArgs) Handles TextBoxOffsetRight.GuiLeave
        RecalculateForm()
    End Sub

    Private Sub TextBoxSpacing_GuiLeave(ByVal Sender As Control, ByVal e As EventArgs) Handles TextBoxSpacing.GuiLeave
        RecalculateForm()
    End Sub

    ''' <summary>
    ''' Toggling an offset checkbox changes its box's read-only state and recalculates.
    ''' </summary>
    Private Sub CheckBoxOffsetLeft_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOffsetLeft.CheckedChanged
        RefreshForm()
    End Sub
    Private Sub CheckBoxOffsetRight_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOffsetRight.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub TextBoxSpacing_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSpacing.TextChanged

    End Sub

    Private Sub FormSplitBeamSystem_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        ' F1 on the form opens the help.
        EHelpF1.OpenHelp()
    End Sub
End Class
End Namespace
