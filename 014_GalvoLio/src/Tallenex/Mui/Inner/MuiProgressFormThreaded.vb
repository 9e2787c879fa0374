' Shows operation progress in a form whose controls are changed only through public delegate
' fields, each bound in the constructor to a private method. Callers invoke m_delegateProgressInit
' before m_delegateProgressValue, can switch to marquee, update the status and comment labels,
' toggle the cancel button, and finish with m_delegateClose. Every private update method, the
' constructor and the closing handler hold one shared lock while running, so these steps never
' overlap. A confirmed click on the cancel button raises EventTerminatedByUser, and the caller
' decides how to stop.
#Region "Imports"

Imports System.Threading

#End Region

Namespace Tallenex.Mui.Inner
Partial Friend Class MuiProgressFormThreaded

#Region "Private Fields"

    ''' <summary>
    ''' Shared, so one lock serializes these updates across every instance of the form, not just
    ''' within one.
    ''' </summary>
    Private Shared thisLock As New Object
    ''' <summary>
    ''' Holds the title passed to the constructor so the Load handler can apply it again.
    ''' </summary>
    Public m_FormTitle As String = "..."

#End Region

#Region "Events and Delegates"

    ''' <summary>
    ''' Raised only after the user answers Yes to the terminate question.
    ''' </summary>
    Event EventTerminatedByUser()

    Delegate Sub DelegateClose()

    Delegate Sub DelegateProgressInit(maximum As Integer)

    Delegate Sub DelegateProgressValue(value As Integer)

    Delegate Sub DelegateProgressMargue()

    Delegate Sub DelegateProgressStatus(text As String)

    Delegate Sub DelegateProgressComment(text As String)

    Delegate Sub DelegateShowCancelButton()

    Delegate Sub DelegateHideCancelButton()

#End Region

    '---Getting used by external activities
    Public m_delegateClose As DelegateClose
    Public m_delegateProgressInit As DelegateProgressInit
    Public m_delegateProgressValue As DelegateProgressValue
    Public m_delegateProgressMargue As DelegateProgressMargue
    Public m_delegateProgressStatus As DelegateProgressStatus
    Public m_delegateProgressComment As DelegateProgressComment
    Public m_delegateShowCancelButton As DelegateShowCancelButton
    Public m_delegateHideCancelButton As DelegateHideCancelButton

    '---Getting used by internal activities
    Private Sub InternalProgressInit(maximum As Integer)
        Monitor.Enter(thisLock)
        ' Switches the style back to Continuous, so calling Init after Marquee brings back a
        ' determinate bar that starts at zero.
        ProgressBarProgress.Style = ProgressBarStyle.Continuous
        ProgressBarProgress.Maximum = maximum
        ProgressBarProgress.Value = 0
        Monitor.Exit(thisLock)
    End Sub

    Private Sub InternalProgressValue(value As Integer)
        Monitor.Enter(thisLock)
        ' Values above Maximum are dropped and the bar keeps its old value, e.g. with Maximum 100,
        ' a value of 150 leaves it unchanged.
        If ProgressBarProgress.Maximum >= value Then ProgressBarProgress.Value = value
        Monitor.Exit(thisLock)
    End Sub

    Private Sub InternalProgressMargue()
        Monitor.Enter(thisLock)
        ProgressBarProgress.Style = ProgressBarStyle.Marquee
        Monitor.Exit(thisLock)
    End Sub

    Private Sub InternalProgressStatus(text As String)
        Monitor.Enter(thisLock)
        LabelStatus.Text = text
        Monitor.Exit(thisLock)
    End Sub

    Private Sub InternalProgressComment(text As String)
        Monitor.Enter(thisLock)
        LabelComment.Text = text
        Monitor.Exit(thisLock)
    End Sub

    Private Sub InternalClose()
        Monitor.Enter(thisLock)
        ' Close raises FormClosing, which takes the same lock again on this thread; Monitor is
        ' re-entrant, so this does not block.
        Me.Close()
        ' After this, the delegate fields still point at a disposed form.
        Me.Dispose()
        Monitor.Exit(thisLock)
    End Sub

    Private Sub InternalShowCancelButton()
        Monitor.Enter(thisLock)
        Me.ButtonCancel.Visible = True
        Monitor.Exit(thisLock)
    End Sub

    Private Sub InternalHideCancelButton()
        Monitor.Enter(thisLock)
        Me.ButtonCancel.Visible = False
        Monitor.Exit(thisLock)
    End Sub

    Public Sub New(Title As String)
        MyBase.New()
        Monitor.Enter(thisLock)
        'This call is required by the designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        m_FormTitle = Title
        Me.Text = Title
        Me.LabelStatus.Text = "..."
        Me.LabelComment.Text = ""

        m_delegateClose = New DelegateClose(AddressOf InternalClose)

        m_delegateProgressInit = New DelegateProgressInit(AddressOf InternalProgressInit)
        m_delegateProgressValue = New DelegateProgressValue(AddressOf InternalProgressValue)
        m_delegateProgressMargue = New DelegateProgressMargue(AddressOf InternalProgressMargue)

        m_delegateProgressStatus = New DelegateProgressStatus(AddressOf InternalProgressStatus)
        m_delegateProgressComment = New DelegateProgressComment(AddressOf InternalProgressComment)

        m_delegateShowCancelButton = New DelegateShowCancelButton(AddressOf InternalShowCancelButton)
        m_delegateHideCancelButton = New DelegateHideCancelButton(AddressOf InternalHideCancelButton)

        Monitor.Exit(thisLock)
    End Sub

    Private Sub MuiProgressFormThreaded_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.Text = m_FormTitle
    End Sub

    Private Sub FormProgress_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Taking and releasing the lock makes closing wait until any update that holds the lock
        ' has finished.
        Monitor.Enter(thisLock)
        Monitor.Exit(thisLock)
    End Sub

    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click

        ' The question and caption use keys built from the form's Name, and the plain English
        ' strings are passed next to them; nothing happens unless the answer is Yes.
        If MuiMessageBox.ShowQuestion(Me.Name + "_Question_Terminate_Text" _
                                  , "Terminate current operation?" _
                                  , Me.Name + "_Question_Terminate_Caption" _
                                  , "Terminate" _
                                  , MessageBoxButtons.YesNo _
                                  , MessageBoxIcon.Question _
                                  , MuiResource _
                                  , False) = Windows.Forms.DialogResult.Yes Then
            Me.ButtonCancel.MuiVariant = "Cancelling"
            ' Disabling the button means a further click cannot raise the event a second time.
            Me.ButtonCancel.Enabled = False
            RaiseEvent EventTerminatedByUser()
        End If

    End Sub

End Class
End Namespace
