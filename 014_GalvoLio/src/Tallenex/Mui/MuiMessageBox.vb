Imports System.ComponentModel
Imports Tallenex.Gui
Namespace Tallenex.Mui
''' <summary>
''' Captions always come from the "Tallenex.Mui" resource with English defaults, whatever resource
''' the message text uses.
''' </summary>
Friend Class MuiMessageBox

    ''' <summary>
    ''' Resolves the message text from the caller's resource and the caption from the shared
    ''' resource, then hands both to GuiMessageBox in text-then-caption order; errorCode is accepted
    ''' here but not passed on to either lookup.
    ''' </summary>
    Public Shared Sub ShowError(name As String, <DefaultValue(CStr(Nothing))> Optional defaultValue As String = Nothing, <DefaultValue(CStr(Nothing))>
                        Optional errorCode As String = Nothing, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False)

        ' The empty-string option is not set here, so a missing text with no default shows as
        ' "$name".
        Dim text As String = Mui.GetMuiText(name, defaultValue, resourceName, skipDebug)
        Dim caption As String = Mui.GetMuiText("MuiMessageBox_Error_Caption", "Error", "Tallenex.Mui")
        GuiMessageBox.ShowError(text, caption)

    End Sub

    ''' <summary>
    ''' Wraps the single argument into a one-element array and forwards every other parameter
    ''' unchanged, so single-value and multi-value calls go through the same formatting path.
    ''' </summary>
    Public Shared Sub ShowErrorFormatted(name As String, arg0 As Object, <DefaultValue(CStr(Nothing))>
                        Optional defaultValue As String = Nothing, Optional errorCode As String = Nothing, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False)
        ShowErrorFormatted(name, New Object() {arg0}, defaultValue, errorCode, resourceName, skipDebug)
    End Sub

    Public Shared Sub ShowErrorFormatted(name As String, args As Object(), <DefaultValue(CStr(Nothing))>
                            Optional defaultValue As String = Nothing, Optional errorCode As String = Nothing, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False)

        ' Formatting happens inside the lookup: the resolved or default text is filled with args
        ' before it reaches the dialog.
        Dim text As String = Mui.GetMuiTextFormatted(name, args, defaultValue, resourceName, skipDebug, False)
        Dim caption As String = Mui.GetMuiText("MuiMessageBox_Error_Caption", "Error", "Tallenex.Mui")
        GuiMessageBox.ShowError(text, caption)

    End Sub

    ''' <summary>
    ''' A default of "" behaves the same as Nothing, because both leave no default after trimming.
    ''' </summary>
    Public Shared Sub ShowWarning(name As String, <DefaultValue("")> Optional defaultValue As String = "", Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False)

        ' With the "" default, a missing text resolves exactly as if no default had been given.
        Dim text As String = Mui.GetMuiText(name, defaultValue, resourceName, skipDebug)
        Dim caption As String = Mui.GetMuiText("MuiMessageBox_Warning_Caption", "Warning", "Tallenex.Mui")
        GuiMessageBox.ShowWarning(text, caption)

    End Sub

    ''' <summary>
    ''' Same single-argument wrapping as the error variant; the array overload does the lookup and
    ''' display.
    ''' </summary>
    Public Shared Sub ShowWarningFormatted(name As String, arg0 As Object, <DefaultValue(CStr(Nothing))>
                            Optional defaultValue As String = Nothing, Optional errorCode As String = Nothing, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False)

        ShowWarningFormatted(name, New Object() {arg0}, defaultValue, errorCode, resourceName, skipDebug)

    End Sub

    Public Shared Sub ShowWarningFormatted(name As String, args As Object(), <DefaultValue(CStr(Nothing))>
                        Optional defaultValue As String = Nothing, Optional errorCode As String = Nothing, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False)

        ' Uses the same formatted lookup as ShowErrorFormatted, including the trailing False
        ' argument.
        Dim text As String = Mui.GetMuiTextFormatted(name, args, defaultValue, resourceName, skipDebug, False)
        Dim caption As String = Mui.GetMuiText("MuiMessageBox_Warning_Caption", "Warning", "Tallenex.Mui")
        GuiMessageBox.ShowWarning(text, caption)

    End Sub

    ''' <summary>
    ''' The body assigns no return value, so callers always receive the Boolean default, False,
    ''' whatever the user does in the dialog.
    ''' </summary>
    Public Shared Function ShowNotice(name As String, <DefaultValue(CStr(Nothing))> Optional defaultValue As String = Nothing, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False) As Boolean

        Dim text As String = Mui.GetMuiText(name, defaultValue, resourceName, skipDebug)
        Dim caption As String = Mui.GetMuiText("MuiMessageBox_Notice_Caption", "Notice", "Tallenex.Mui")
        GuiMessageBox.ShowNotice(text, caption)

    End Function

    Public Shared Sub ShowNoticeFormatted(name As String, arg0 As Object, <DefaultValue(CStr(Nothing))>
                        Optional defaultValue As String = Nothing, Optional errorCode As String = Nothing, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False)

        ' Forwards to the array overload with arg0 as its only element.
        ShowNoticeFormatted(name, New Object() {arg0}, defaultValue, errorCode, resourceName, skipDebug)

    End Sub

    Public Shared Sub ShowNoticeFormatted(name As String, args As Object(), <DefaultValue(CStr(Nothing))>
                            Optional defaultValue As String = Nothing, Optional errorCode As String = Nothing, Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False)

        ' Unlike the error and warning variants, this call passes five arguments and does not give
        ' the trailing False, so whatever the lookup uses when that argument is omitted applies
        ' here.
        Dim text As String = Mui.GetMuiTextFormatted(name, args, defaultValue, resourceName, skipDebug)
        Dim caption As String = Mui.GetMuiText("MuiMessageBox_Notice_Caption", "Notice", "Tallenex.Mui")
        GuiMessageBox.ShowNotice(text, caption)

    End Sub


    ''' <summary>
    ''' The generic question caption is replaced only when captionName is non-empty. The custom
    ''' caption is looked up in the caller's resource.
    ''' </summary>
    Public Shared Function ShowQuestion(name As String, <DefaultValue(CStr(Nothing))> Optional defaultValue As String = Nothing,
                                        Optional captionName As String = Nothing, <DefaultValue(CStr(Nothing))> Optional captionDefaultValue As String = Nothing,
                                        Optional buttons As Windows.Forms.MessageBoxButtons = Windows.Forms.MessageBoxButtons.YesNoCancel,
                                        Optional icon As MessageBoxIcon = MessageBoxIcon.Question,
                                        Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False) As DialogResult

        ' The message text is looked up in resourceName, while the generic caption below comes
        ' from the shared resource.
        Dim text As String = Mui.GetMuiText(name, defaultValue, resourceName, skipDebug)
        Dim caption As String = Mui.GetMuiText("MuiMessageBox_Question_Caption", "Question", "Tallenex.Mui")
        ' Both Nothing and "" keep the generic caption; for example, captionName "Save_Caption"
        ' with captionDefaultValue "Save" is looked up in resourceName and falls back to "Save".
        If Not captionName Is Nothing AndAlso captionName <> "" Then
            caption = Mui.GetMuiText(captionName, captionDefaultValue, resourceName, skipDebug)
        End If

        ' MessageBox.Show is called directly rather than through GuiMessageBox so the caller's
        ' buttons and icon take effect; with the default YesNoCancel buttons, closing the box with
        ' Esc or the title-bar close button returns Cancel.
        Dim result As Windows.Forms.DialogResult = MessageBox.Show(text, caption, buttons, icon)

        Return result

    End Function

    ''' <summary>
    ''' input goes in as the initial value and always comes back as the dialog's input, whatever
    ''' button closed it.
    ''' </summary>
    Public Shared Function ShowInput(title As String, text As String, allowEmpty As Boolean, ByRef input As String,
            Optional titleDefaultValue As String = Nothing, Optional textDefaultValue As String = Nothing,
            Optional resourceName As String = Nothing, Optional skipDebug As Boolean = False) As DialogResult

        ' title and text are resource names, not display strings; both are resolved against the
        ' same resource with their own defaults.
        Dim strTitle As String = Mui.GetMuiText(title, titleDefaultValue, resourceName, skipDebug)
        Dim strText As String = Mui.GetMuiText(text, textDefaultValue, resourceName, skipDebug)

        ' The current input value is passed in as the dialog's starting text, and allowEmpty is
        ' forwarded to the dialog unchanged.
        Dim dlg As New GalvoLio.Revit.Rafter.MuiInputDialog(strTitle, strText, input, allowEmpty)

        ' ShowDialog blocks until the form closes; its return value is not used, and the result is
        ' read from the form's DialogResult property instead.
        dlg.ShowDialog()
        Dim result As DialogResult = dlg.DialogResult
        ' Both the result and the entered text are read before Dispose, while the form object is
        ' still intact.
        input = dlg.DialogInput
        ' A form shown with ShowDialog is not disposed when it closes, so it must be disposed
        ' explicitly here.
        dlg.Dispose()
        dlg = Nothing
        Return result

    End Function

End Class
End Namespace
