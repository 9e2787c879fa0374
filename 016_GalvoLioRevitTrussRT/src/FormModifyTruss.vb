' Builds the truss modification dialog. The constructor places four group boxes into rows 1 to 4
' of the main table layout and docks each one to fill its cell. It then stores the configuration,
' truss type and profile lookups it receives in fields. When the caller asks, it also minimizes
' the form and keeps it off the taskbar.
Imports Tallenex.Mui.Forms.MuiHelp
Imports Autodesk.Revit.DB
Imports GalvoLio.Utilities

Partial Friend Class FormModifyTruss
    Inherits Tallenex.Mui.Forms.MuiForm

    ''' <summary>
    ''' Starts as ExitCodes.Undefined until other code assigns a result.
    ''' </summary>
    Public ExitCode As ExitCodes = ExitCodes.Undefined

    Private m_loaded As Boolean = False

    ''' <summary>
    ''' Stays False unless the constructor receives HideFormFromUser as True.
    ''' </summary>
    Public HideForm As Boolean = False

    'Start ok 1 form Truss 1
    Public Sub New(
                  config As Dictionary(Of String, Object),
                  trussType As String,
                  trussTypeFamilyNameConstPart As String,
                  group As String,
                  trussTypes As Dictionary(Of String, Dictionary(Of String, Object)),
                  allTrussFamiliesLowerCase As List(Of String),
                  webProfilesSide As Dictionary(Of String, Integer),
                  webProfilesMiddle As Dictionary(Of String, Integer),
                  trussSystems As List(Of String),
                  Optional HideFormFromUser As Boolean = False
    )

        ' Questa chiamata è richiesta da Progettazione.
        InitializeComponent()

        'https://docs.microsoft.com/en-us/dotnet/desktop/winforms/controls/tablelayoutpanel-control-windows-forms?view=netframeworkdesktop-4.8

        TableLayoutPanelMain.Controls.Add(GroupBoxSplitAndSupport, 0, 1)
        ' Controls.Add(control, 0, n) puts each group box in column 0 of row n, and Dock Fill
        ' stretches it across that cell.
        GroupBoxSplitAndSupport.Dock = DockStyle.Fill
        TableLayoutPanelMain.Controls.Add(GroupBoxUpdateFromRoof, 0, 2)
        GroupBoxUpdateFromRoof.Dock = DockStyle.Fill
        TableLayoutPanelMain.Controls.Add(GroupBoxTrussConfigurationBySide, 0, 3)
        GroupBoxTrussConfigurationBySide.Dock = DockStyle.Fill
        TableLayoutPanelMain.Controls.Add(GroupBoxTrussConfigurationOther, 0, 4)
        GroupBoxTrussConfigurationOther.Dock = DockStyle.Fill

        'DenominazioneCodiceFamilie
        m_config = config
        ' Each of these arguments is kept in a field of the same meaning.
        m_trussTypeFamilyNameConstPart = trussTypeFamilyNameConstPart
        m_group = group
        m_trussTypesParams = trussTypes
        m_allTrussFamiliesLowerCase = allTrussFamiliesLowerCase
        m_webProfilesSide = webProfilesSide
        m_webProfilesMiddle = webProfilesMiddle
        m_trussSystems = trussSystems

        ' FormUtils helpers are applied to this form, and ButtonOK is passed to
        ' AutoFocusControl.Bind.
        FormUtils.TextRendering.Set(Me)
        FormUtils.AutoFocusControl.Bind(Me, ButtonOK)
        '---------------------------------------------------------------------------------------
        '19062025
        '---------------------------------------------------------------------------------------
        If HideFormFromUser Then
            ' The form starts minimized and has no taskbar button, and HideForm records that this
            ' was requested.
            HideForm = HideFormFromUser
            Me.ShowInTaskbar = False
            Me.WindowState = FormWindowState.Minimized
        End If
        ' Add any initialization after the InitializeComponent() call.
    End Sub
End Class
