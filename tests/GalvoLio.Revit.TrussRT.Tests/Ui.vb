''' <summary>
''' Answers the modal windows a test opens: each step waits for its window to be shown, then acts
''' on it (sets values, clicks). Steps run in the order they were queued; a step that opens another
''' window is answered by the steps after it.
''' </summary>
Friend Module Ui

    Private ReadOnly m_steps As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private WithEvents m_timer As New Timer With {.Interval = 50}
    Private m_error As Exception
    Private m_lastStep As DateTime

    ''' <summary>
    ''' Acts on the next shown window of type T.
    ''' </summary>
    Public Sub [When](Of T As Form)(act As Action(Of T))
        Enqueue(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T)))
    End Sub

    ''' <summary>
    ''' Shows the dialog and acts on it; the message boxes it then shows get the answers given.
    ''' </summary>
    Public Function Show(Of T As Form)(dialog As T, act As Action(Of T), ParamArray answers As String()) As DialogResult
        [When](act)
        For Each button As String In answers
            Ui.Answer(button)
        Next
        Dim result = dialog.ShowDialog()
        Assert.True(Ui.Done())
        Return result
    End Function

    Public Function Config(ParamArray entries As Object()) As Dictionary(Of String, Object)
        Dim result As New Dictionary(Of String, Object)
        For i = 0 To entries.Length - 1 Step 2
            result(CStr(entries(i))) = entries(i + 1)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Presses the button of the next message box.
    ''' </summary>
    Public Sub Answer(button As String)
        Enqueue(Function(f) f.GetType().Name = "MessageBoxForm",
                Sub(f) All(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick())
    End Sub

    ''' <summary>
    ''' The controls in the container, at any depth.
    ''' </summary>
    Public Function All(container As Control) As IEnumerable(Of Control)
        Return container.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    ''' <summary>
    ''' True when every queued step has run; drops what is left. A step that failed fails here.
    ''' </summary>
    Public Function Done() As Boolean
        Dim result = m_steps.Count = 0
        m_steps.Clear()
        m_timer.Stop()
        Dim failure = m_error
        m_error = Nothing
        If failure IsNot Nothing Then Throw New Exception("A step failed: " & failure.Message, failure)
        Return result
    End Function

    Private Sub Enqueue(match As Func(Of Form, Boolean), act As Action(Of Form))
        m_steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(match, act))
        m_lastStep = DateTime.Now
        m_timer.Start()
    End Sub

    ''' <summary>
    ''' A step runs from the window's message queue, so that the timer goes on while a window it
    ''' opens is shown. A failing step, or a window no step expects for 20 seconds, closes every
    ''' window, so that no test is left waiting.
    ''' </summary>
    Private Sub Tick(sender As Object, e As EventArgs) Handles m_timer.Tick
        Dim shown = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
        If shown Is Nothing Then Return
        If m_steps.Count > 0 AndAlso m_steps.Peek().Key(shown) Then
            m_lastStep = DateTime.Now
            Dim act = m_steps.Dequeue().Value
            shown.BeginInvoke(New MethodInvoker(Sub() Run(act, shown)))
        ElseIf DateTime.Now - m_lastStep > TimeSpan.FromSeconds(20) Then
            Dim text = shown.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(shown)
            Fail(New TimeoutException("No step for the window '" & shown.Text & "' " & CStr(text) & "."))
        End If
    End Sub

    Private Sub Run(act As Action(Of Form), shown As Form)
        Try
            act(shown)
        Catch ex As Exception
            Fail(ex)
        End Try
    End Sub

    Private Sub Fail(ex As Exception)
        If m_error Is Nothing Then m_error = ex
        m_steps.Clear()
        m_lastStep = DateTime.Now
        For Each f In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            f.Close()
        Next
    End Sub

End Module
