' Modal WinForms dialog whose OK and Cancel buttons set DialogResult and close the form, so the
' caller reads the choice from ShowDialog's return. The constructor keeps the library path,
' applies shared text rendering and binds focus handling to ButtonOK. Pressing F1 opens help.
Imports System.Windows.Forms
Imports GalvoLio.Revit.UnitUtilities.APIExtensions
Imports GalvoLio.Utilities

Public Class DialogLoadFloorFamilies

    Dim _libraryPath As String = ""

    Public Sub New(libraryPath As String,
                   loadGridsLite As Boolean,
                   loadGridsVersionLocked As Boolean,
                   params As Dictionary(Of String, Object))

        InitializeComponent()
        ' The path is held in _libraryPath for the dialog's lifetime.
        Me._libraryPath = libraryPath

        ' Add any initialization after the InitializeComponent() call.
        Utilities.FormUtils.TextRendering.Set(Me)
        Utilities.FormUtils.AutoFocusControl.Bind(Me, ButtonOK)

    End Sub

    Private Sub DialogLoadFamilies_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

#Region "Event Handlers"

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        '\ Use OK but close the form.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Setting DialogResult before Close makes ShowDialog return OK once the form closes.
        Me.Close()

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        '\ Use Cancel and close the form.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Setting DialogResult before Close makes ShowDialog return Cancel once the form closes.
        Me.Close()

    End Sub


    Private Sub DialogLoadFamilies_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' F1 on the form raises HelpRequested, which defers to EHelpF1 to open the help.
        EHelpF1.OpenHelp()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

#End Region

End Class
