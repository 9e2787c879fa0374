Imports System.ComponentModel

Namespace Tallenex.Mui.Forms

    ''' <summary>
    ''' Mui GroupBox control
    ''' </summary>
    Friend Class MuiGroupBox
        Inherits GroupBox
        Implements MuiControlInterface

        ''' <summary>
        ''' The default format leaves the looked-up caption unchanged. As the DefaultValue of
        ''' MuiFormat, it keeps the designer from writing the property when it is unchanged.
        ''' </summary>
        Private Const m_MuiFormat_Default As String = "{0}"

        ''' <summary>
        ''' Each Mui field is trimmed and never Nothing, because every setter stores an empty string
        ''' for Nothing.
        ''' </summary>
        Private m_MuiName As String = ""
        Private m_MuiVariant As String = ""
        Private m_MuiFormat As String = m_MuiFormat_Default
        Private m_MuiArg0 As String = ""
        Private m_MuiArg1 As String = ""
        Private m_MuiArg2 As String = ""

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            ' Setters called before creation were skipped by SetMuiText's Created check. The
            ' caption is therefore applied here once, with all designer-set Mui properties already
            ' assigned.
            SetMuiText()
            AddHandler MuiHot.MuiHotCultureChanged, AddressOf MuiRefresh
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                ' The shared event holds a reference to each subscriber. Unsubscribing keeps a
                ' disposed group box from staying reachable and from being refreshed after
                ' disposal.
                RemoveHandler MuiHot.MuiHotCultureChanged, AddressOf MuiRefresh
            End If
            MyBase.Dispose(disposing)
        End Sub

        Public Sub MuiRefresh() Implements MuiControlInterface.MuiRefresh
            SetMuiText()
        End Sub

        <DefaultValue("")>
        Public Property MuiName As String Implements MuiControlInterface.MuiName
            Get
                Return m_MuiName
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiName = ""
                Else
                    m_MuiName = Value.Trim()
                End If
                ' Each setter refreshes at once, so after creation a changed property shows
                ' without calling MuiRefresh.
                SetMuiText()
            End Set
        End Property

        <DefaultValue("")>
        Public Property MuiVariant As String Implements MuiControlInterface.MuiVariant
            Get
                Return m_MuiVariant
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiVariant = ""
                Else
                    m_MuiVariant = Value.Trim()
                End If
                SetMuiText()
            End Set
        End Property

        <DefaultValue(m_MuiFormat_Default)>
        Public Property MuiFormat As String Implements MuiControlInterface.MuiFormat
            Get
                Return m_MuiFormat
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiFormat = ""
                Else
                    m_MuiFormat = Value.Trim()
                End If
                ' A format without the {0} placeholder, including Nothing or blank input, is reset
                ' to "{0}". Example: " {0} " is kept as "{0}", while "Group" becomes "{0}".
                If Not m_MuiFormat.Contains(m_MuiFormat_Default) Then m_MuiFormat = m_MuiFormat_Default
                SetMuiText()
            End Set
        End Property

        <DefaultValue("")>
        Public Property MuiArg0 As String Implements MuiControlInterface.MuiArg0
            Get
                Return m_MuiArg0
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiArg0 = ""
                Else
                    m_MuiArg0 = Value.Trim()
                End If
                SetMuiText()
            End Set
        End Property

        <DefaultValue("")>
        Public Property MuiArg1 As String Implements MuiControlInterface.MuiArg1
            Get
                Return m_MuiArg1
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiArg1 = ""
                Else
                    m_MuiArg1 = Value.Trim()
                End If
                SetMuiText()
            End Set
        End Property

        <DefaultValue("")>
        Public Property MuiArg2 As String Implements MuiControlInterface.MuiArg2
            Get
                Return m_MuiArg2
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiArg2 = ""
                Else
                    m_MuiArg2 = Value.Trim()
                End If
                SetMuiText()
            End Set
        End Property

        Private Sub SetMuiText() Implements MuiControlInterface.SetMuiText
            ' The caption is applied only at run time once the control is created, and only when
            ' the lookup returns text. Setting Text raises TextChanged, which a MuiGroupBoxWrapper
            ' inside the group box uses to copy the new caption.
            If Not DesignMode And Created Then
                Dim text As String = Mui.GetMuiControlText(Me)
                If text <> "" Then
                    MyBase.Text = text
                End If
            End If
        End Sub

    End Class

End Namespace
