Imports System.ComponentModel

Namespace Tallenex.Mui.Forms

    ''' <summary>
    ''' Mui TabPage control
    ''' </summary>
    Friend Class MuiTabPage
        Inherits TabPage
        Implements MuiControlInterface

#Region "Default Consts"

        ''' <summary>
        ''' The defaults are constants because the DefaultValue attributes on the properties need
        ''' compile-time constants. The designer compares each property with its default to decide
        ''' whether to serialize it and what Reset restores.
        ''' </summary>
        Private Const m_MuiName_Default As String = ""
        Private Const m_MuiVariant_Default As String = ""
        ''' <summary>
        ''' "{0}" is both the starting format and the substring that the MuiFormat setter requires.
        ''' Any format that lacks it falls back to exactly this value.
        ''' </summary>
        Private Const m_MuiFormat_Default As String = "{0}"
        Private Const m_MuiArg_Default As String = ""

#End Region

#Region "Properties"

        ''' <summary>
        ''' The fields start at their defaults, so a page that no setter has touched has an empty
        ''' name, variant and arguments and the format "{0}".
        ''' </summary>
        Private m_MuiName As String = m_MuiName_Default
        Private m_MuiVariant As String = m_MuiVariant_Default
        Private m_MuiFormat As String = m_MuiFormat_Default
        Private m_MuiArg0 As String = m_MuiArg_Default
        Private m_MuiArg1 As String = m_MuiArg_Default
        Private m_MuiArg2 As String = m_MuiArg_Default

#End Region

#Region "Constructor"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Protected Overriden Methods"

        ''' <summary>
        ''' The text is applied once the control is created, and again on every MuiHot culture
        ''' change.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            SetMuiText()
            ' The handler stays attached to MuiHot until Dispose removes it. Because the AddressOf
            ' delegates target the same method on the same instance, RemoveHandler matches this
            ' subscription.
            AddHandler MuiHot.MuiHotCultureChanged, AddressOf MuiRefresh
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' The handler is removed only on an explicit Dispose, when disposing is True, before
            ' the base class releases the page.
            If disposing Then
                RemoveHandler MuiHot.MuiHotCultureChanged, AddressOf MuiRefresh
            End If
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' This also refreshes when the binding context changes, which can happen before the page
        ''' is created.
        ''' </summary>
        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            SetMuiText()
        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' This is the handler attached in OnCreateControl, and it is also the public way to
        ''' re-apply the text on demand.
        ''' </summary>
        Public Sub MuiRefresh() Implements MuiControlInterface.MuiRefresh
            SetMuiText()
        End Sub

#End Region

#Region "Public Properties"

        <DefaultValue(m_MuiName_Default)>
        Public Property MuiName As String Implements MuiControlInterface.MuiName
            Get
                Return m_MuiName
            End Get
            Set
                ' Nothing becomes the empty default, and other values are trimmed, so " Tab " is
                ' stored as "Tab".
                If Value Is Nothing Then
                    m_MuiName = m_MuiName_Default
                Else
                    m_MuiName = Value.Trim()
                End If

                ' Each setter re-applies the text right away.
                SetMuiText()
            End Set
        End Property

        ''' <summary>
        ''' The variant follows the same rules as the name: Nothing is stored as empty and other
        ''' values are trimmed, and each change re-applies the text.
        ''' </summary>
        <DefaultValue(m_MuiVariant_Default)>
        Public Property MuiVariant As String Implements MuiControlInterface.MuiVariant
            Get
                Return m_MuiVariant
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiVariant = m_MuiVariant_Default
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
                    m_MuiFormat = m_MuiFormat_Default
                Else
                    ' The value is trimmed before the placeholder test, so " {0} " is stored as
                    ' "{0}". An empty or all-space value becomes "", which fails the test and is
                    ' reset to "{0}".
                    m_MuiFormat = Value.Trim()
                End If

                ' This is a literal substring test: "[{0}]" is kept, but "General" becomes "{0}".
                If Not m_MuiFormat.Contains(m_MuiFormat_Default) Then
                    m_MuiFormat = m_MuiFormat_Default
                End If

                SetMuiText()
            End Set
        End Property

        ''' <summary>
        ''' All three arguments share one default and the same rule. Nothing becomes "" and
        ''' surrounding spaces are trimmed, so an argument can never keep leading or trailing
        ''' blanks.
        ''' </summary>
        <DefaultValue(m_MuiArg_Default)>
        Public Property MuiArg0 As String Implements MuiControlInterface.MuiArg0
            Get
                Return m_MuiArg0
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiArg0 = m_MuiArg_Default
                Else
                    m_MuiArg0 = Value.Trim()
                End If

                SetMuiText()
            End Set
        End Property

        <DefaultValue(m_MuiArg_Default)>
        Public Property MuiArg1 As String Implements MuiControlInterface.MuiArg1
            Get
                Return m_MuiArg1
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiArg1 = m_MuiArg_Default
                Else
                    m_MuiArg1 = Value.Trim()
                End If

                SetMuiText()
            End Set
        End Property

        <DefaultValue(m_MuiArg_Default)>
        Public Property MuiArg2 As String Implements MuiControlInterface.MuiArg2
            Get
                Return m_MuiArg2
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiArg2 = m_MuiArg_Default
                Else
                    m_MuiArg2 = Value.Trim()
                End If

                SetMuiText()
            End Set
        End Property

#End Region

#Region "Private MuiControlInterface Implementation Methods"

        ''' <summary>
        ''' The method is Private, but because it implements SetMuiText, callers that hold a
        ''' MuiControlInterface reference can still invoke it.
        ''' </summary>
        Private Sub SetMuiText() Implements MuiControlInterface.SetMuiText
            ' Unlike MuiRadioButton, there is no Created check, so setters update the text even
            ' before the page is created.
            If Not DesignMode Then
                ' The lookup receives the page itself rather than separate values, and it runs
                ' again on every property set, culture change and binding-context change.
                Dim text As String = Mui.GetMuiControlText(Me)
                ' An empty lookup result leaves the designer text in place.
                If text <> "" Then
                    ' On a TabPage, Text is the caption shown on the tab header, so this
                    ' assignment changes what the user sees on the tab.
                    Me.Text = text
                End If
            End If
        End Sub

#End Region

    End Class

End Namespace
