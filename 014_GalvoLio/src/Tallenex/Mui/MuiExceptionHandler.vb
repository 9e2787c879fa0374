' Ends any running MuiProgress, ignoring failures, then shows the exception in a modal dialog that
' is disposed afterwards.
Imports Tallenex.Mui.Inner

Namespace Tallenex.Mui
Friend Class MuiExceptionHandler

    Public Shared Sub HandleException(ex As Exception)
        Try
            MuiProgress.Finish()
        Catch mex As Exception
        End Try
        Using form As New MuiExceptionHandlerForm(ex)
            form.ShowDialog()
        End Using
    End Sub

End Class
End Namespace
