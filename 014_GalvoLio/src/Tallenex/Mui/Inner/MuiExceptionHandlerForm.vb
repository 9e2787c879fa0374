' Shows an exception's full text: the constructor stores it, Load writes its ToString into
' RichTextBox1, and ButtonClose closes the form.
Namespace Tallenex.Mui.Inner

    Partial Friend Class MuiExceptionHandlerForm
        Inherits Tallenex.Mui.Forms.MuiForm

        Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
            Me.Close()
        End Sub

        Dim e As Exception

        Public Sub New(ByVal ex As Exception)
            MyBase.New()

            'Визуальный конструктор компонентов
            InitializeComponent()

            'Установка
            e = ex
        End Sub

        Private Sub FormExceptionHandler_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
            ' The Load parameter named e hides the field, so Me.e is needed to reach the stored
            ' exception.
            Me.RichTextBox1.Text = Me.e.ToString
        End Sub
    End Class

End Namespace
