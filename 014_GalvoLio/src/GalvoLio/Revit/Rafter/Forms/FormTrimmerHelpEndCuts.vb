Imports GalvoLio.Utilities.FormUtils

Namespace GalvoLio.Revit.Rafter.Forms

  Friend Class FormTrimmerHelpEndCuts
    Inherits Tallenex.Mui.Forms.MuiForm

    Public Sub New()
      InitializeComponent()
      ' Called after InitializeComponent, so the form's controls already exist.
      TextRendering.Set(Me)
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) _
      Handles ButtonOK.Click

      ' A caller using ShowDialog gets OK back as the result.
      Me.DialogResult = DialogResult.OK
      Me.Close()
    End Sub

    Private Sub FormTrimmerHelpEndCuts_HelpRequested(ByVal sender As Object,
                                                     ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
      Handles Me.HelpRequested

      EHelpF1.OpenHelp()
    End Sub
  End Class

End Namespace
