' A modal dialog that edits truss-copy settings held in a caller-supplied dictionary. On load, the
' spacing text box and three spacing radio buttons are filled from that dictionary through
' GuiControlValues. The pick button is enabled only while the one-side option is checked. When
' GuiCheckAll passes, OK writes the control values back, stores the update-from-roof flag in both
' the dictionary and the config registry, then closes. Cancel and Pick close with Cancel or Retry
' instead.
Imports Tallenex.Gui
Imports Tallenex.Revit.Libs
Friend Class FormAutoCopyTrusses
    Public m_config As Dictionary(Of String, Object)
    ''' <summary>
    ''' Built in the Load handler, so it is Nothing until the form loads; OK reads values back
    ''' through this same list.
    ''' </summary>
    Private m_configCorrelation As List(Of Windows.Forms.Control)
#Region "Constructors"
    Public Sub New(ByVal config As Dictionary(Of String, Object))
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        m_config = config
        Utilities.FormUtils.TextRendering.Set(Me)
        Utilities.FormUtils.AutoFocusControl.Bind(Me, ButtonOK)
        ' The checkbox is not in m_configCorrelation; its last value comes from the registry under
        ' a package-and-component key, defaulting to True.
        CheckBoxUpdateFromRoof.Checked = MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "UpdateFromRoofCopyTrus", True)
    End Sub
#End Region

#Region "Properties"
#End Region

#Region "Methods"
    Private Sub DialogConfigFrameTwoBeams_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        m_configCorrelation = New List(Of Windows.Forms.Control)

        m_configCorrelation.Add(TextBoxSpacing)
        m_configCorrelation.Add(RadioButtonLessSpacingMiddle)
        m_configCorrelation.Add(RadioButtonLessSpacingBothSides)
        m_configCorrelation.Add(RadioButtonLessSpacingOneSide)

        GuiControlValues.SetControlValues(m_config, m_configCorrelation, True, False)
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Called after load and after each spacing radio click, so the pick button follows the current
    ''' option.
    ''' </summary>
    Private Sub RefreshForm()
        ButtonPickTruss.Enabled = RadioButtonLessSpacingOneSide.Checked
    End Sub
#End Region

#Region "Events"
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click
        If GuiCheckAll(True, False, False) Then
            GuiControlValues.GetControlValues(m_config, m_configCorrelation)
            ' If SaveLastValue throws, the dictionary entry is skipped, but the dialog still
            ' closes with OK.
            Try
                MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "UpdateFromRoofCopyTrus", CheckBoxUpdateFromRoof.Checked)
                m_config("UpdateFromRoofCopyTrus") = CheckBoxUpdateFromRoof.Checked
            Catch ex As Exception
            End Try
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub ButtonPickTruss_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonPickTruss.Click
        ' Retry lets the caller tell a pick request apart from OK or Cancel.
        DialogResult = DialogResult.Retry
        Close()
    End Sub

    Private Sub RadioButtonLessSpacingOneSide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonLessSpacingOneSide.Click
        RefreshForm()
    End Sub
    Private Sub RadioButtonLessSpacingBothSides_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonLessSpacingBothSides.Click
        RefreshForm()
    End Sub
    Private Sub RadioButtonLessSpacingMiddle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonLessSpacingMiddle.Click
        RefreshForm()
    End Sub

    Private Sub FormAutoCopyTrusses_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

#End Region


End Class
