Imports Tallenex.Mui.Inner
Imports System.Threading

Namespace Tallenex.Mui
''' <summary>
''' Shared front for a single progress window that runs on its own thread. Every setter also stores
''' its value, so Resume can rebuild the window after Finish.
''' </summary>
Class MuiProgress

    ''' <summary>
    ''' Set by the form's cancel event. Callers poll it. Start and Finish reset it to False.
    ''' </summary>
    Public Shared TerminatedByUser As Boolean = False

    ' Define a static variable for storing the instance. As noted, 
    ' you must used the Shared keyword when declaring a type or 
    ' member variable in Visual Basic.
    Private Shared WithEvents m_instance As MuiProgressFormThreaded

    'storage for last state
    Private Shared m_Title As String = "..."
    Private Shared m_Status As String = "..."
    Private Shared m_Comment As String = ""
    Private Shared m_ProgressMargue As Boolean = True
    Private Shared m_ProgressMaximum As Integer = 0
    Private Shared m_ProgressValue As Integer = 0
    Private Shared m_ShowCancelButton As Boolean = False
    ''' <summary>
    ''' Holds a Boolean in an Object field. Status reads it through CBool.
    ''' </summary>
    Private Shared m_onStatusSetComment As Object = False

    ''' <summary>
    ''' Raised by the form, so this runs on the window's thread, not the caller's.
    ''' </summary>
    Private Shared Sub ImporterEventStarted() Handles m_instance.EventTerminatedByUser
        TerminatedByUser = True
    End Sub

    Private Shared Sub MyThreadFunc()
        ' The form is created on this thread so its handle and message loop belong here.
        ' ShowDialog blocks this thread until the window closes.
        m_instance = New MuiProgressFormThreaded(m_Title)
        ' Creat my window's handle on this thread
        Dim h As IntPtr = m_instance.Handle
        ' Create and start a Windows Forms application.
        m_instance.ShowDialog()
    End Sub

    Public Shared Sub SetTitle(ByVal Title As String)
        If m_instance IsNot Nothing Then
            If m_instance.IsHandleCreated Then
                ' Only the live window changes. m_Title is not updated, so Resume shows the title
                ' last passed to Start.
                m_instance.Text = Title
            End If
        End If
    End Sub

    Private Shared Sub StartThread()
        'Start instance
        Dim myThread As System.Threading.Thread
        myThread = New System.Threading.Thread(AddressOf MyThreadFunc)
        myThread.Start()
        ' Wait until the form is loaded
        While m_instance Is Nothing
            Thread.Sleep(100)
        End While
        ' Wait until my window is loaded
        While Not m_instance.IsHandleCreated
            Thread.Sleep(100)
        End While
    End Sub

    Public Shared Sub [Start](Optional ByVal Title As String = Nothing)
        If m_instance Is Nothing Then
            ' if new title was defined, set it as default
            If Title IsNot Nothing Then
                ' The title only applies when a new window is created. A second Start while a
                ' window exists changes nothing.
                m_Title = Title
            End If

            ' The window is created before the fields below are reset. It starts in its own
            ' default look, and the reset values only matter for a later Resume.
            StartThread()

            'Restore default values
            TerminatedByUser = False
            m_Status = "..."
            m_Comment = ""
            m_ProgressMargue = True
            m_ProgressMaximum = 1
            m_ProgressValue = 0
            m_ShowCancelButton = False
            m_onStatusSetComment = False
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while a window exists. Finish keeps the stored state, so Resume after Finish
    ''' shows the last bar, texts and cancel button again.
    ''' </summary>
    Public Shared Sub [Resume]()
        If m_instance Is Nothing Then
            StartThread()

            'Restore last state
            If m_ProgressMargue Then
                ProgressMargue()
            Else
                ' Copied first because ProgressInit resets m_ProgressValue to 0.
                Dim value As Integer = m_ProgressValue
                ProgressInit(m_ProgressMaximum)
                ProgressValue(value)
            End If
            Status(m_Status)
            Comment(m_Comment)

            If m_ShowCancelButton Then
                ShowCancelButton()
            End If
        End If
    End Sub

    Public Shared ReadOnly Property Started() As Boolean
        Get
            ' Stays True after the user closes the window with the cross, until Finish clears
            ' m_instance.
            Return Not m_instance Is Nothing
        End Get
    End Property

    Public Shared Sub Finish()
        If m_instance IsNot Nothing Then
            ' Close the progress window
            If m_instance.IsHandleCreated Then
                Try
                    ' Invoke waits for the window thread. Errors are ignored because the window
                    ' may already be gone.
                    m_instance.Invoke(m_instance.m_delegateClose)
                Catch ex As Exception
                    'instance is properly closed by user by clicking on cross
                End Try
            End If
        End If
        ' Cleared even without a handle, so the next Start or Resume creates a new thread.
        m_instance = Nothing
        TerminatedByUser = False
    End Sub

    Public Shared Sub ProgressInit(ByVal maximum As Integer)
        If m_instance IsNot Nothing Then
            If m_instance.IsHandleCreated Then
                Dim myArgs() As Object = {maximum}
                Try
                    m_instance.Invoke(m_instance.m_delegateProgressInit, myArgs)
                Catch ex As Exception
                    'instance is properly closed by user by clicking on cross
                End Try
            End If
        End If
        ' Stored even without a window, so Resume shows the bar later.
        m_ProgressMargue = False
        m_ProgressMaximum = maximum
        m_ProgressValue = 0
    End Sub

    Public Shared Sub ProgressNext()
        ' increase value of progressbar
        If m_ProgressMaximum > m_ProgressValue Then m_ProgressValue += 1
        ProgressValue(m_ProgressValue)
    End Sub

    Public Shared Sub ProgressValue(ByVal value As Integer)
        ' increase value of progressbar
        If m_ProgressMaximum >= value Then
            m_ProgressValue = value
        Else
            m_ProgressValue = 0
        End If

        If m_instance IsNot Nothing Then
            If m_instance.IsHandleCreated Then
                Dim myArgs() As Object = {m_ProgressValue}
                Try
                    m_instance.Invoke(m_instance.m_delegateProgressValue, myArgs)
                Catch ex As Exception
                    'instance is properly closed by user by clicking on cross
                End Try
            End If
        End If
    End Sub

    Public Shared Sub ProgressMargue()
        If m_instance IsNot Nothing Then
            If m_instance.IsHandleCreated Then
                Try
                    m_instance.Invoke(m_instance.m_delegateProgressMargue)
                Catch ex As Exception
                    'instance is properly closed by user by clicking on cross
                End Try
            End If
        End If
        ' adjust margue boolean values
        m_ProgressMargue = True
        ' In marquee mode the maximum is 1, so ProgressNext can only reach 1.
        m_ProgressMaximum = 1
        m_ProgressValue = 0
    End Sub

    Public Shared Sub OnStatusSetComment(setComment As Boolean)
        If m_instance IsNot Nothing Then
            If m_instance.IsHandleCreated Then
                ' Only kept while a window handle exists. Calls made before Start are dropped, and
                ' Start resets the flag to False.
                m_onStatusSetComment = setComment
            End If
        End If
    End Sub

    Public Shared Sub Status(ByVal text As String)
        If m_instance IsNot Nothing Then
            If m_instance.IsHandleCreated Then
                Dim myArgs() As Object = {text}
                Try
                    ' With the flag set, status text goes to the comment field, but it is still
                    ' stored as m_Status.
                    If CBool(m_onStatusSetComment) Then
                        m_instance.Invoke(m_instance.m_delegateProgressComment, myArgs)
                    Else
                        m_instance.Invoke(m_instance.m_delegateProgressStatus, myArgs)
                    End If
                Catch ex As Exception
                    'instance is properly closed by user by clicking on cross
                End Try
            End If
        End If
        m_Status = text
    End Sub

    Public Shared Sub Comment(ByVal text As String)
        If m_instance IsNot Nothing Then
            If m_instance.IsHandleCreated Then
                Dim myArgs() As Object = {text}
                Try
                    m_instance.Invoke(m_instance.m_delegateProgressComment, myArgs)
                Catch ex As Exception
                    'instance is properly closed by user by clicking on cross
                End Try
            End If
        End If
        'Store last comment
        m_Comment = text
    End Sub

    ''' <summary>
    ''' Show Status in MUI language
    ''' </summary>
    ''' <param name="name">Text name in resource file</param>
    ''' <param name="defaultValue">Default text value if name cannot be found (default = empty)</param>
    ''' <param name="resourceName">Resource name (default = current Resource set by Mui.SetResource)</param>
    ''' <param name="skipDebug">No debug print if name cannot be found</param>
    Public Shared Sub MuiStatus(ByVal name As String, Optional ByVal defaultValue As String = "", Optional ByVal resourceName As String = Nothing, Optional ByVal skipDebug As Boolean = False)
        Status(Mui.GetMuiText(name, defaultValue, resourceName, skipDebug, False))
    End Sub

    ''' <summary>
    ''' Show Status in MUI language with Format parameters 
    ''' Example: TextFormatted("a = {0}, b = {1}", 10, 20): a = 10, b = 20
    ''' </summary>
    ''' <param name="name">Text name in resource file</param>
    ''' <param name="args">Format parameters</param>
    ''' <param name="defaultValue">Default text value if name cannot be found (default = empty)</param>
    ''' <param name="resourceName">Resource name (default = current Resource set by Mui.SetResource)</param>
    ''' <param name="skipDebug">No debug print if name cannot be found</param>
    Public Shared Sub MuiStatusFormatted(ByVal name As String, ByVal args As Object(), Optional ByVal defaultValue As String = "", Optional ByVal resourceName As String = Nothing, Optional ByVal skipDebug As Boolean = False)
        Status(Mui.GetMuiTextFormatted(name, args, defaultValue, resourceName, skipDebug, False))
    End Sub

    ''' <summary>
    ''' Show Status in MUI language with Format parameters 
    ''' Example: TextFormatted("a = {0}, b = {1}", 10, 20): a = 10, b = 20
    ''' </summary>
    ''' <param name="name">Text name in resource file</param>
    ''' <param name="arg0">Format Arg0 parameter</param>
    ''' <param name="defaultValue">Default text value if name cannot be found (default = empty)</param>
    ''' <param name="resourceName">Resource name (default = current Resource set by Mui.SetResource)</param>
    ''' <param name="skipDebug">No debug print if name cannot be found</param>
    Public Shared Sub MuiStatusFormatted(ByVal name As String, ByVal arg0 As Object, Optional ByVal defaultValue As String = "", Optional ByVal resourceName As String = Nothing, Optional ByVal skipDebug As Boolean = False)
        Status(Mui.GetMuiTextFormatted(name, arg0, defaultValue, resourceName, skipDebug, False))
    End Sub

    ''' <summary>
    ''' Show Comment in MUI language
    ''' </summary>
    ''' <param name="name">Text name in resource file</param>
    ''' <param name="defaultValue">Default text value if name cannot be found (default = empty)</param>
    ''' <param name="resourceName">Resource name (default = current Resource set by Mui.SetResource)</param>
    ''' <param name="skipDebug">No debug print if name cannot be found</param>
    Public Shared Sub MuiComment(ByVal name As String, Optional ByVal defaultValue As String = "", Optional ByVal resourceName As String = Nothing, Optional ByVal skipDebug As Boolean = False)
        Comment(Mui.GetMuiText(name, defaultValue, resourceName, skipDebug, False))
    End Sub

    Public Shared Sub ShowCancelButton()
        If m_instance IsNot Nothing Then
            If m_instance.IsHandleCreated Then
                Try
                    m_instance.Invoke(m_instance.m_delegateShowCancelButton)
                Catch ex As Exception
                    'instance is properly closed by user by clicking on cross
                End Try
            End If
        End If
        ' Stored so Resume shows the button again.
        m_ShowCancelButton = True
    End Sub

    Public Shared Sub HideCancelButton()
        If m_instance IsNot Nothing Then
            If m_instance.IsHandleCreated Then
                Try
                    m_instance.Invoke(m_instance.m_delegateHideCancelButton)
                Catch ex As Exception
                    'instance is properly closed by user by clicking on cross
                End Try
            End If
        End If
        m_ShowCancelButton = False
    End Sub

End Class

End Namespace
