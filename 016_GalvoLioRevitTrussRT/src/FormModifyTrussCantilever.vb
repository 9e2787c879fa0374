' Lets the user switch three cantilever truss options on or off, keeping them in a config
' dictionary that the caller passes in. On Load, GuiControlValues copies the dictionary values
' into the three checkboxes, and RefreshImages shows the matching picture for each one. Any
' checkbox change calls RefreshImages again. OK writes the checkbox states back into the same
' dictionary before closing, while Cancel closes without writing anything.
Imports Tallenex.Gui

Public Class FormModifyTrussCantilever

#Region "Variables"
    '1.
    Public m_config As Dictionary(Of String, Object)
    '2.
    Private m_configCorrelation As List(Of Control)
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The caller's dictionary reference is kept as is, so values written on OK land in the
    ''' caller's own object. The correlation list is only built in Load, so OK handling depends on
    ''' the form having loaded.
    ''' </summary>
    Public Sub New(ByVal config As Dictionary(Of String, Object))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'A. Control data
        m_config = config

        'B. Appearance
        GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)
        GalvoLio.Utilities.FormUtils.AutoFocusControl.Bind(Me, ButtonOK)

    End Sub
#End Region

#Region "OK/Cancel"
    ''' <summary>
    ''' RefreshImages is called explicitly after the values are set. If a config value matches the
    ''' designer default, CheckedChanged never fires, and the pictures would otherwise keep their
    ''' designer stacking.
    ''' </summary>
    Private Sub FormTrussCantilever_Load(sender As Object, e As EventArgs) Handles Me.Load

        'A. Initialize list of control correlations
        m_configCorrelation = New List(Of Control)
        ' Only controls in this list are read from or written to m_config, so any new option
        ' checkbox must be added here too.
        m_configCorrelation.Add(CheckBoxCantilLengthInc)
        m_configCorrelation.Add(CheckBoxCantilWedge)
        m_configCorrelation.Add(CheckBoxCantilVWeb)

        'B. Set values
        GuiControlValues.SetControlValues(m_config, m_configCorrelation, True, True)

        'C. Refresh images
        RefreshImages(sender)

    End Sub

    ''' <summary>
    ''' The dictionary is updated only on this path.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click

        'A. Get control values
        GuiControlValues.GetControlValues(m_config, m_configCorrelation)

        'B. Close dialog with OK result
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click

        ' m_config is left exactly as it was on Load.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub
#End Region

#Region "Form functions"
    ''' <summary>
    ''' Each option has an On and an Off picture box stacked in the same place. The two checks per
    ''' option are mutually exclusive, so exactly one of each pair is brought to the front and
    ''' visible. The sender argument is not used.
    ''' </summary>
    Private Sub RefreshImages(sender As Object)

        'A. Set panel lengths
        If CheckBoxCantilLengthInc.Checked = True Then
            PictureBoxCantilLengthIncOn.BringToFront()
        End If
        If CheckBoxCantilLengthInc.Checked = False Then
            PictureBoxCantilLengthIncOff.BringToFront()
        End If

        'B. Set wedge
        If CheckBoxCantilWedge.Checked = True Then
            PictureBoxCantilWedgeOn.BringToFront()
        End If
        If CheckBoxCantilWedge.Checked = False Then
            PictureBoxCantilWedgeOff.BringToFront()
        End If

        'C. Set vertical web
        If CheckBoxCantilVWeb.Checked = True Then
            PictureBoxCantilVWebOn.BringToFront()
        End If
        If CheckBoxCantilVWeb.Checked = False Then
            PictureBoxCantilVWebOff.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Every handler redraws all three pairs, not just the one that changed.
    ''' </summary>
    Private Sub CheckBoxCantilLengthInc_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCantilLengthInc.CheckedChanged

        'A. Refresh images
        RefreshImages(sender)

    End Sub

    Private Sub CheckBoxCantilWedge_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCantilWedge.CheckedChanged

        'A. Refresh images
        RefreshImages(sender)

    End Sub

    Private Sub CheckBoxCantilVWeb_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCantilVWeb.CheckedChanged

        'A. Refresh images
        RefreshImages(sender)

    End Sub

    Private Sub FormModifyTrussCantilever_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        ' Runs when the user presses F1 anywhere on the form.
        GalvoLio.Revit.TrussRT.EHelpF1.OpenHelp()
    End Sub
#End Region

End Class
