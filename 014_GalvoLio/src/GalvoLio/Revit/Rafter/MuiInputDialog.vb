' Text input form. The constructor stores the title, prompt, starting text and whether empty input
' is allowed. Load copies these into the controls, and Shown selects the text. OK or Cancel closes
' the form with the matching DialogResult, and callers read DialogInput after OK.
Imports Tallenex.Mui.Forms

Namespace GalvoLio.Revit.Rafter
    Friend Class MuiInputDialog
        ''' <summary>
        ''' Set only by a successful OK; after Cancel it keeps its initial value.
        ''' </summary>
        Public DialogInput As String = ""

        Private m_title As String = "Input"
        Private m_text As String = "Input:"
        Private m_input As String = ""
        Private m_allowEmpty As Boolean = True

        ''' <summary>
        ''' Values are only stored here; Load puts them into the controls.
        ''' </summary>
        Public Sub New(ByVal title As String, ByVal text As String, ByVal input As String, ByVal allowEmpty As Boolean)
            InitializeComponent()
            m_title = title
            m_text = text
            m_input = input
            m_allowEmpty = allowEmpty
        End Sub

        'Initialization
        Private Sub MuiInputDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            Me.Text = m_title
            LabelText.Text = m_text
            TextBoxInput.Text = m_input
        End Sub

        Private Sub MuiInputDialog_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
            ' Selecting the starting text lets typing replace it at once.
            TextBoxInput.SelectAll()
            TextBoxInput.Focus()
        End Sub


        'buttons actions
        Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles ButtonOK.Click
            ' When empty input is not allowed, whitespace such as "   " trims to nothing, so focus
            ' returns to the box and the form stays open.
            If (Not m_allowEmpty) AndAlso TextBoxInput.Text.Trim() = "" Then
                TextBoxInput.Focus()
                Return
            End If

            ' The text is returned untrimmed.
            DialogInput = TextBoxInput.Text
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles ButtonCancel.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
