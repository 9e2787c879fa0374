Imports System.ComponentModel
Imports Tallenex.Gui.Forms

Namespace Tallenex.Mui.Forms

    ''' <summary>
    ''' Mui Form: its title comes from the Mui texts before the Load event, and GuiCheckAll checks
    ''' every Gui control on it.
    ''' </summary>
    Friend Class MuiForm
        Inherits Form
        Implements MuiFormInterface, GuiFormInterface

        ''' <summary>
        ''' The default format leaves the looked-up title unchanged. As the DefaultValue of
        ''' MuiFormat, it also keeps the designer from writing the property when it is unchanged.
        ''' </summary>
        Private Const m_MuiFormat_Default As String = "{0}"

        ''' <summary>
        ''' Each Mui field holds a trimmed string that is never Nothing; every setter stores an
        ''' empty string for Nothing.
        ''' </summary>
        Private m_MuiName As String = ""
        Private m_MuiVariant As String = ""
        Private m_MuiResource As String = ""
        Private m_MuiFormat As String = m_MuiFormat_Default
        Private m_MuiArg0 As String = ""
        Private m_MuiArg1 As String = ""
        Private m_MuiArg2 As String = ""

        ''' <summary>
        ''' The title is set before the Load handlers run, so a handler may still replace it.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            SetMuiText()
            MyBase.OnLoad(e)
        End Sub

        ''' <summary>
        ''' The form has no MuiHotCultureChanged handler. Its title is re-read only here, in
        ''' MuiRefreshAll, in OnLoad or in a Mui property setter.
        ''' </summary>
        Public Sub MuiRefresh() Implements MuiFormInterface.MuiRefresh
            SetMuiText()
        End Sub

        Public Sub MuiRefreshAll() Implements MuiFormInterface.MuiRefreshAll
            SetMuiText()
            ' The title is refreshed first, then every Mui control at any depth re-reads its own
            ' text through its MuiRefresh.
            MuiRefreshControls(Me)
        End Sub

        Private Sub MuiRefreshControls(ByVal container As Control)
            ' This is a depth-first walk. It recurses into every child, Mui or not, so Mui
            ' controls nested in panels or group boxes are reached too.
            For Each ctrl As Control In container.Controls
                If TypeOf ctrl Is MuiControlInterface Then CType(ctrl, MuiControlInterface).MuiRefresh()
                MuiRefreshControls(ctrl)
            Next
        End Sub

        Public Sub GuiRefreshAll() Implements GuiFormInterface.GuiRefreshAll
            GuiRefreshControls(Me)
        End Sub

        Private Sub GuiRefreshControls(ByVal container As Control)
            For Each ctrl As Control In container.Controls
                ' As in MuiRefreshControls, every child is recursed into, so nested Gui controls
                ' get their GuiRefresh as well.
                If TypeOf ctrl Is GuiControlInterface Then CType(ctrl, GuiControlInterface).GuiRefresh()
                GuiRefreshControls(ctrl)
            Next
        End Sub

        ''' <summary>
        ''' Checks every Gui control on the form. With showError it stops at the first wrong value,
        ''' so only one message is shown.
        ''' </summary>
        Public Function GuiCheckAll(Optional showError As Boolean = False,
                                    Optional ignoreSoftLimits As Boolean = False,
                                    Optional ignoreReadOnly As Boolean = False) As Boolean Implements GuiFormInterface.GuiCheckAll
            Return GuiCheckControls(Me, showError, ignoreSoftLimits, ignoreReadOnly)
        End Function

        Private Function GuiCheckControls(ByVal container As Control, ByVal showError As Boolean, ByVal ignoreSoftLimits As Boolean, ByVal ignoreReadOnly As Boolean) As Boolean
            ' The result starts as True, so a container without any Gui control passes.
            Dim result As Boolean = True
            For Each ctrl As Control In container.Controls
                If TypeOf ctrl Is GuiControlInterface Then
                    ' The check is the left operand of a non-short-circuit And. When showError is
                    ' off, every control is therefore still checked after an earlier failure, and
                    ' result only records whether any check failed.
                    result = CType(ctrl, GuiControlInterface).GuiCheck(showError, ignoreSoftLimits, ignoreReadOnly) And result
                End If
                ' A control is checked before its children. Example: with A passing, B failing and
                ' C after them, the walk without showError checks A, B and C and returns False;
                ' with showError, C is never checked.
                If showError AndAlso Not result Then Return False
                result = GuiCheckControls(ctrl, showError, ignoreSoftLimits, ignoreReadOnly) And result
                ' This second exit stops the walk when the failure lay inside a child container,
                ' so no sibling after it is checked.
                If showError AndAlso Not result Then Return False
            Next
            Return result
        End Function

        <DefaultValue("")>
        Public Property MuiName As String Implements MuiFormInterface.MuiName
            Get
                Return m_MuiName
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiName = ""
                Else
                    m_MuiName = Value.Trim()
                End If
                SetMuiText()
            End Set
        End Property

        <DefaultValue("")>
        Public Property MuiVariant As String Implements MuiFormInterface.MuiVariant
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

        ''' <summary>
        ''' The text set of the form and its controls, e.g. "&amp;Forms"; empty is the product set.
        ''' </summary>
        <DefaultValue("")>
        Public Property MuiResource As String Implements MuiFormInterface.MuiResource
            Get
                Return m_MuiResource
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiResource = ""
                Else
                    m_MuiResource = Value.Trim()
                End If
                SetMuiText()
            End Set
        End Property

        <DefaultValue(m_MuiFormat_Default)>
        Public Property MuiFormat As String Implements MuiFormInterface.MuiFormat
            Get
                Return m_MuiFormat
            End Get
            Set
                If Value Is Nothing Then
                    m_MuiFormat = ""
                Else
                    m_MuiFormat = Value.Trim()
                End If
                ' The format must keep the {0} placeholder, otherwise it is reset to "{0}".
                ' Example: " {0} - Settings " is stored as "{0} - Settings", while "Settings"
                ' becomes "{0}".
                If Not m_MuiFormat.Contains(m_MuiFormat_Default) Then m_MuiFormat = m_MuiFormat_Default
                SetMuiText()
            End Set
        End Property

        <DefaultValue("")>
        Public Property MuiArg0 As String Implements MuiFormInterface.MuiArg0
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
        Public Property MuiArg1 As String Implements MuiFormInterface.MuiArg1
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
        Public Property MuiArg2 As String Implements MuiFormInterface.MuiArg2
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

        Private Sub SetMuiText() Implements MuiFormInterface.SetMuiText
            ' The title is applied only at run time and once the window handle exists; before
            ' that, setters only store their value and OnLoad applies it. An empty result keeps
            ' the designer title.
            If Not DesignMode And IsHandleCreated Then
                Dim text As String = Mui.GetMuiControlText(Me)
                If text <> "" Then
                    MyBase.Text = text
                End If
            End If
        End Sub

    End Class

End Namespace
