Imports Tallenex.Gui
Imports Tallenex.Gui.Forms
Imports Tallenex.Mui.Forms
Imports GalvoLio.Utilities

Imports GalvoLio.Utilities.FormUtils
Imports Autodesk.Revit.UI

''' <summary>
''' Help form.It is used for jack truss config.
''' </summary>
Friend Class FormModifyTrussJack
    Inherits MuiForm

    ''' <summary>
    ''' The config dictionary
    ''' </summary>
    Public m_config As Dictionary(Of String, Object)
    ''' <summary>
    ''' The correlation list
    ''' </summary>
    Private m_configCorrelation As List(Of Control)
    ''' <summary>
    ''' Limited mode active
    ''' </summary>
    Private m_limitedMode As Boolean
    Private m_GridEndType As String
    ''' <summary>
    ''' The variable holds True if SideJackOffset was calculated in ModifyTrussJack "ButtonRefresh" Click 
    ''' event and has the wrong value ("Error in balance") --> see in "OnIdling" event the "updateModifyTrussJackForm" section.
    ''' And show the suggested value. The "Error in balance" =0 (=eps = 0.01). So JackOffsetSide2 is wrong, and
    ''' recalculated to the right value
    ''' </summary>
    Private m_JackOffsetSideCalculatedIsWrong As Boolean

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="config">The configuration</param>
    Public Sub New(ByVal config As Dictionary(Of String, Object))

        ' The caller's dictionary is kept by reference, so values saved on OK land in the caller's
        ' own instance.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        '
        ' This-Form initialisieren
        Me.m_config = config
        ' Set the text rendering of the form
        TextRendering.Set(Me)

        ' Attach event to handle defined button when Enter key is pressed
        AutoFocusControl.Bind(Me, ButtonOK)
    End Sub

    ''' <summary>
    ''' Handels the "Load" event of the FormModifyTrussJack class
    ''' </summary>
    ''' <param name="sender">The sender that raises this event.</param>
    ''' <param name="e">Any additional arguments passed in to this event 
    ''' which can then be accessed through this object</param>
    Private Sub DialogConfigGridHip_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Die Steuerelemente definieren, deren Belegung angepasst werden soll
        m_configCorrelation = New List(Of Control)
        ' The same list drives both loading here and saving on OK, so a control added to it is
        ' read from and written back to m_config.
        m_configCorrelation.Add(Me.RadioButtonHipRafter)
        m_configCorrelation.Add(Me.RadioButtonHipGirder)
        m_configCorrelation.Add(Me.TextBoxEndJackOffset)
        m_configCorrelation.Add(Me.TextBoxEndJackTrussNumber)
        m_configCorrelation.Add(Me.TextBoxSideJackOffset)
        m_configCorrelation.Add(Me.TextBoxSideJackTrussNumber)
        m_configCorrelation.Add(Me.TextBoxSideJacksConnectsTo)
        GuiControlValues.SetControlValues(m_config, m_configCorrelation, True, True)

        ' Must run after SetControlValues, because picture visibility follows the radio state just
        ' loaded from m_config.
        RefreshImages()
    End Sub

    ''' <summary>
    ''' Handels the Image (HipRafter/HipGirder) radio buttons
    ''' </summary>
    Private Sub RefreshImages()
        ' Both pictures sit at the same spot in Panel1, so only the one matching the checked radio
        ' button shows. If neither button is checked, neither picture shows.
        PictureBoxHipRafter.Visible = RadioButtonHipRafter.Checked
        PictureBoxHipGirder.Visible = RadioButtonHipGirder.Checked
    End Sub

    ''' <summary>
    ''' Handels the "Click" event of the OK button
    ''' </summary>
    ''' <param name="sender">The sender that raises this event.</param>
    ''' <param name="e">Any additional arguments passed in to this event 
    ''' which can then be accessed through this object</param>
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click
        ' m_config is written only when all checks pass; otherwise the dialog stays open and the
        ' dictionary keeps its earlier values.
        If GuiCheckAll(True, False, False) Then
            GuiControlValues.GetControlValues(m_config, m_configCorrelation)
            Me.DialogResult = DialogResult.OK
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Handels the "Click" event of the Cancel button
    ''' </summary>
    ''' <param name="sender">The sender that raises this event.</param>
    ''' <param name="e">Any additional arguments passed in to this event 
    ''' which can then be accessed through this object</param>
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' Cancel closes without calling GetControlValues, so m_config keeps whatever
        ' SetControlValues found.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Handels the "Click" event of the RadioButtonHipRafter
    ''' </summary>
    ''' <param name="sender">The sender that raises this event.</param>
    ''' <param name="e">Any additional arguments passed in to this event 
    ''' which can then be accessed through this object</param>
    Private Sub RadioButtonHipRafter_Click(sender As Object, e As EventArgs) Handles RadioButtonHipRafter.Click
        ' Checking one radio button unchecks the other, so both pictures are refreshed together.
        RefreshImages()
    End Sub

    ''' <summary>
    ''' Handels the "Click" event of the RadioButtonHipGirder
    ''' </summary>
    ''' <param name="sender">The sender that raises this event.</param>
    ''' <param name="e">Any additional arguments passed in to this event 
    ''' which can then be accessed through this object</param>
    Private Sub RadioButtonHipGirder_Click(sender As Object, e As EventArgs) Handles RadioButtonHipGirder.Click
        RefreshImages()
    End Sub

    ''' <summary>
    ''' Handels the "HelpRequested" event of the FormModifyTrussJack class
    ''' </summary>
    ''' <param name="sender">The sender that raises this event</param>
    ''' <param name="hlpevent"></param>
    Private Sub FormModifyTrussJack_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub
End Class
