' A help dialog that closes with an OK result when its OK button is clicked and opens the help
' when F1 asks for it.
Imports System.Windows.Forms
Imports GalvoLio.Utilities.FormUtils

Namespace GalvoLio.Revit.Rafter.Forms
Friend Class FormTrimmerHelpRotation

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        TextRendering.Set(Me)
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' This is set before Close so that the caller of ShowDialog reads OK.
        DialogResult = DialogResult.OK
        Close()
    End Sub
    Private Sub FormTrimmerHelpRotation_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub
End Class
End Namespace
