' Thin wrappers over MessageBox.Show that fix the icon and OK button for errors, warnings and
' notices, while ShowQuestion lets callers choose the buttons and icon and returns the
' DialogResult for branching.
Imports System.Windows.Forms

Namespace Tallenex.Gui

	Friend Class GuiMessageBox

		Public Shared Sub ShowError(ByVal text As String, Optional ByVal caption As String = "Error")
			MessageBox.Show(text, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End Sub
		Public Shared Sub ShowWarning(ByVal text As String, Optional ByVal caption As String = "Warning")
			MessageBox.Show(text, caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End Sub
		Public Shared Sub ShowNotice(ByVal text As String, Optional ByVal caption As String = "Notice")
			MessageBox.Show(text, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Sub

		''' <summary>
		''' Defaults to Yes/No/Cancel buttons with no caption.
		''' </summary>
		Public Shared Function ShowQuestion(
			ByVal text As String,
			Optional caption As String = Nothing,
			Optional buttons As MessageBoxButtons = MessageBoxButtons.YesNoCancel,
			Optional icon As MessageBoxIcon = MessageBoxIcon.Question
			) As DialogResult
			Return MessageBox.Show(text, caption, buttons, icon)
		End Function

	End Class

End Namespace
