' Implements a dialog for choosing how a truss is moved, copied or arrayed, edited through a
' configuration dictionary that is shared with the caller. On Load, the listed controls are filled
' from that dictionary, and then RefreshForm sets which controls are enabled, visible or
' read-only. RefreshForm runs again after every action, end-cut or length click and whenever the
' spacing box loses focus. It calls CheckShortenLimits, which caps the truss amount. OK writes the
' control values back into the same dictionary, but only when the limit and validation checks
' pass.
Option Explicit On
Option Infer Off
Imports Tallenex.Gui
Imports Tallenex.Gui.W32.Dialogs
Imports GalvoLio.Licensing
Imports GalvoLio.Revit.MenuBuilder
Imports GalvoLio.Utilities
Imports GalvoLio.Utilities.FormUtils

Friend Class FormCopyTruss
    Inherits Tallenex.Mui.Forms.MuiForm

    ''' <summary>
    ''' This is the caller's dictionary instance, so values written on OK are visible to the caller.
    ''' Keys starting with an underscore supply flags and geometry that Load and CheckShortenLimits
    ''' read but never write.
    ''' </summary>
    Public m_config As Dictionary(Of String, Object)
    ''' <summary>
    ''' The same list is passed to SetControlValues on load and to GetControlValues on OK, so
    ''' loading and saving cover exactly the same controls in the same order.
    ''' </summary>
    Private m_configCorrelation As List(Of Control)

    ''' <summary>
    ''' Only stores the dictionary here; controls are not populated until the Load event.
    ''' </summary>
    Public Sub New(config As Dictionary(Of String, Object))
        InitializeComponent()

        m_config = config

        'Set text rendering
        Utilities.FormUtils.TextRendering.Set(Me)

        'Bind Autofocus
        AutoFocusControl.Bind(Me, ButtonOK)
    End Sub
    Private Sub DialogChangeTrussType_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        m_configCorrelation = New List(Of Control)
        m_configCorrelation.Add(RadioButtonActionMove)
        m_configCorrelation.Add(RadioButtonActionCopy)
        m_configCorrelation.Add(RadioButtonActionArray)
        m_configCorrelation.Add(RadioButtonActionAutoArray)

        m_configCorrelation.Add(RadioButtonDirectionLeft)
        m_configCorrelation.Add(RadioButtonDirectionRight)
        m_configCorrelation.Add(TextBoxSpacing)
        m_configCorrelation.Add(TextBoxAmount)
        m_configCorrelation.Add(CheckBoxIncrementNumber)
        m_configCorrelation.Add(CheckBoxUpdateFromRoof)
        m_configCorrelation.Add(CheckBoxCheckEndCuts)
        m_configCorrelation.Add(RadioButtonLengthen)
        m_configCorrelation.Add(RadioButtonShorten)

        'Set form using current values
        RadioButtonActionAutoArray.Enabled = m_config("_ActionAutoArray_Enabled")
        CheckBoxUpdateFromRoof.Visible = m_config("_UpdateFromRoof_Enabled")
        CheckBoxCheckEndCuts.Visible = m_config("_CheckEndCuts_Enabled")

        GuiControlValues.SetControlValues(m_config, m_configCorrelation, False, False)

        'Set form condition
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Derives every dependent control state from the chosen action and the end-cut choice; it is
    ''' safe to call repeatedly because each state is reassigned from scratch.
    ''' </summary>
    Private Sub RefreshForm()

        'Direction
        RadioButtonDirectionLeft.Enabled = Not (RadioButtonActionAutoArray.Checked)
        RadioButtonDirectionRight.Enabled = Not (RadioButtonActionAutoArray.Checked)
        'Spacing
        TextBoxSpacing.ReadOnly = RadioButtonActionAutoArray.Checked
        'Amount
        LabelAmount.Visible = RadioButtonActionArray.Checked Or RadioButtonActionAutoArray.Checked
        TextBoxAmount.Visible = RadioButtonActionArray.Checked Or RadioButtonActionAutoArray.Checked
        TextBoxAmount.ReadOnly = RadioButtonActionAutoArray.Checked
        'Increment
        CheckBoxIncrementNumber.Visible = True
        CheckBoxIncrementNumber.Enabled = Not (RadioButtonActionAutoArray.Checked)
        'Lengthen - Shorten
        RadioButtonLengthen.Visible = CheckBoxCheckEndCuts.Checked
        RadioButtonShorten.Visible = CheckBoxCheckEndCuts.Checked

        'Correct values of control if action code =3 (AutoArray)
        If RadioButtonActionAutoArray.Checked Then

            ' With AutoArray selected, direction, spacing and amount are reloaded from the
            ' dictionary, which discards any user edits to them, and increment numbering is forced
            ' on.
            Dim configCorrelationAApart As New List(Of Control)
            configCorrelationAApart.Add(RadioButtonDirectionLeft)
            configCorrelationAApart.Add(RadioButtonDirectionRight)
            configCorrelationAApart.Add(TextBoxSpacing)
            configCorrelationAApart.Add(TextBoxAmount)

            'Set control condition
            GuiControlValues.SetControlValues(m_config, configCorrelationAApart, False, False)

            CheckBoxIncrementNumber.Checked = True
        End If

        'Refresh textboxamount's max value 
        CheckShortenLimits()

    End Sub
    ''' <summary>
    ''' When shortening with end cuts, a spacing of s consumes s·tan(angle) of length per truss.
    ''' Example: _Length 10 and _MinLength 4 leave 6; an angle of π/4 with spacing 2 uses 2 per
    ''' step, so the maximum is 1 + Truncate(6/2) = 4.
    ''' </summary>
    Private Function CheckShortenLimits() As Boolean
        Dim checked As Boolean

        'Refresh textboxamount's max value 
        If CheckBoxCheckEndCuts.Visible = True And CheckBoxCheckEndCuts.Checked = True And RadioButtonShorten.Checked = True _
       AndAlso TextBoxSpacing.GuiCheck(False, False, False) Then
            Dim availableLength As Double = m_config("_Length") - m_config("_MinLength")
            Dim maxTrussAmount As Integer = 0
            ' With no spare length the maximum stays 0, which counts as no space.
            If availableLength > 0 Then
                Dim availableSpuare As Double = TextBoxSpacing.GuiValue / Math.Tan(Math.PI / 2 - m_config("_CutEndAngle"))
                maxTrussAmount = 1 + Math.Truncate(availableLength / availableSpuare)
            End If
            TextBoxAmount.GuiHardMetricMax = maxTrussAmount

            If maxTrussAmount < 2 Then
                LabelNoSpaceLeft.Visible = True
                ' Nothing assigned to a Boolean yields False.
                checked = Nothing
            Else
                LabelNoSpaceLeft.Visible = False
                checked = True
            End If
        Else
            ' Outside the shorten case, the cap is lifted to a fixed large value.
            TextBoxAmount.GuiHardMetricMax = 1000000
            LabelNoSpaceLeft.Visible = False
            checked = True
        End If
        Return checked
    End Function
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click

        ' Reads the cap as set by the most recent RefreshForm; an amount below 2 blocks OK before
        ' any validation runs.
        If TextBoxAmount.GuiHardMetricMax < 2 Then
            GuiMessageBox.ShowError("No space left to shorten truss.", "Error")
            Return
        End If

        ' Values are copied back and the dialog closes only if every control validates; otherwise
        ' the dialog stays open.
        If GuiCheckAll(True, False, False) Then

            'Get current values
            GuiControlValues.GetControlValues(m_config, m_configCorrelation)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Cancel skips GetControlValues, so the dictionary keeps the values it had on entry.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of the following handlers only reapplies RefreshForm, so control states follow the
    ''' latest click.
    ''' </summary>
    Private Sub RadioButtonActionMove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonActionMove.Click
        RefreshForm()
    End Sub
    Private Sub RadioButtonActionCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonActionCopy.Click
        RefreshForm()
    End Sub
    Private Sub RadioButtonActionArray_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonActionArray.Click
        RefreshForm()
    End Sub
    Private Sub RadioButtonActionAutoArray_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonActionAutoArray.Click
        RefreshForm()
    End Sub
    Private Sub CheckBoxCheckEndCuts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxCheckEndCuts.Click
        RefreshForm()
    End Sub
    Private Sub RadioButtonShorten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonShorten.Click
        RefreshForm()
    End Sub
    Private Sub RadioButtonLengthen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonLengthen.Click
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Runs on Leave rather than on each keystroke, so the shorten cap is recomputed once spacing
    ''' editing ends.
    ''' </summary>
    Private Sub TextBoxSpacing_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxSpacing.Leave
        RefreshForm()
    End Sub

    ''' <summary>
    ''' F1 opens help through EHelpF1.
    ''' </summary>
    Private Sub FormCopyTruss_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub
End Class
