Imports GalvoLio.Revit.Rafter
Imports Tallenex.Mui
Imports Tallenex.Mui.Inner

''' <summary>
''' The Tallenex dialogs: text input and the exception report.
''' </summary>
Public Class MuiDialogTests

    <Fact>
    Public Sub InputDialogRefusesAnEmptyTextAndReturnsTheTypedOne()
        Dim input = "Standard"
        Dim texts As String() = Nothing
        Ui.Answer(Of MuiInputDialog)(Sub(dialog)
                                         texts = {dialog.Text, dialog.LabelText.Text, dialog.ButtonCancel.Text, dialog.TextBoxInput.Text}
                                         dialog.TextBoxInput.Text = " "
                                         dialog.ButtonOK.PerformClick()
                                         Assert.True(dialog.Visible)
                                         dialog.TextBoxInput.Text = "Dormer 2"
                                         dialog.ButtonOK.PerformClick()
                                     End Sub,
                                     Sub() Assert.Equal(DialogResult.OK, MuiMessageBox.ShowInput("MuiInputDialog", "MuiInputDialog_LabelText", False, input, resourceName:="Tallenex.Mui")))

        Assert.Equal({"Input dialog", "Input:", "Cancel", "Standard"}, texts)
        Assert.Equal("Dormer 2", input)
    End Sub

    <Fact>
    Public Sub ExceptionHandlerShowsTheError()
        Dim texts As String() = Nothing
        Ui.Answer(Of MuiExceptionHandlerForm)(Sub(form)
                                                  texts = {form.Text, form.LabelErrorOccured.Text, form.RichTextBox1.Text}
                                                  form.ButtonClose.PerformClick()
                                              End Sub,
                                              Sub() MuiExceptionHandler.HandleException(New InvalidOperationException("No roof was picked.")))

        Assert.Equal({"Unhandled error", "Unhandled error occured."}, texts.Take(2))
        Assert.StartsWith("System.InvalidOperationException: No roof was picked.", texts(2))
    End Sub

End Class
