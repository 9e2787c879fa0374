' Modal dialog that shows the library path in a note and closes with OK or Cancel, exposing the
' lite-load flag and the parameter dictionary it was given as public fields.
Imports GalvoLio.Utilities.FormUtils
Imports System.Windows
Public Class DialogLoadFamilies

    Dim _loadGridsVersionLocked As Boolean = False
    Dim _libraryPath As String = ""
    Public Sub New(libraryPath As String, loadGridsLite As Boolean,
                   loadGridsVersionLocked As Boolean, params As Dictionary(Of String, Object))

        ' This call is required by the designer.
        InitializeComponent()
        Me._libraryPath = libraryPath
        Me.LoadGridsLite = loadGridsLite
        Me._loadGridsVersionLocked = loadGridsVersionLocked
        Me.params = params
        TextRendering.Set(Me)

        ' автоматически сбрасываем фокус с текстбокса
        AutoFocusControl.Bind(Me, Me.ButtonOK)
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public LoadGridsLite As Boolean = False
    Private Sub DialogLoadFamilies_Load(sender As Object, e As EventArgs) Handles Me.Load

        GroupBoxSchedules.Visible = True
        ' The label's designer text serves as the format string, so a {0} placeholder in it
        ' receives the library path; any other unescaped brace in that text makes String.Format
        ' throw.
        LabelSchedulesNote.Text = String.Format(LabelSchedulesNote.Text, _libraryPath)

    End Sub
    Public params As Dictionary(Of String, Object)
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click

        ' Setting DialogResult before Close lets a ShowDialog caller tell OK from Cancel.
        DialogResult = System.Windows.Forms.DialogResult.OK
        'Code behind OK Button Click
        Me.Close()

    End Sub
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub DialogLoadFamilies_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        EHelpF1.OpenHelp()


    End Sub
End Class
