' Edits a truss system's settings held in a key-to-value dictionary through a modal dialog. On
' load it fills the system type list, binds config keys to controls, copies the stored values into
' them, checks the text boxes quietly and refreshes the end type used by the hip configuration. OK
' checks every field with errors shown, then copies the control values back into m_config before
' closing. Cancel closes without copying control values. The hip configuration button opens a
' sub-dialog whose accepted result replaces m_config.
Imports Tallenex.Revit.Libs
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports GalvoLio.Utilities.FormUtils

Public Class DialogModifyTrussSystem

    Private m_groups As List(Of String)
    ''' <summary>
    ''' The caller reads results from this field after OK. Once the hip dialog returns OK, it points
    ''' at that dialog's m_config, so read it here rather than through the caller's own reference.
    ''' </summary>
    Public m_config As Dictionary(Of String, Object)
    ''' <summary>
    ''' Built in the Load handler and used both to fill the controls and to read them back, so OK
    ''' relies on Load having run first.
    ''' </summary>
    Private m_configCorrelation As Dictionary(Of String, Control)
    ''' <summary>
    ''' Taken from the config's "EndType" entry and passed to the hip configuration dialog.
    ''' </summary>
    Private m_GridEndType As String

    Public Sub New(groups As List(Of String), config As Dictionary(Of String, Object))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_groups = groups
        m_config = config

        TextRendering.Set(Me)
        AutoFocusControl.Bind(Me, OK_Button)

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Passing True makes CheckField ask for error display, so invalid input is reported and
        ' the dialog stays open.
        If CheckFields(True) Then
            'submit the form and save values in m_config
            MyConfigForm.GetControlValues(m_config, m_configCorrelation)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DialogModifyTrussSystem_Load(sender As Object, e As EventArgs) Handles Me.Load

        For Each groupName As String In m_groups
            ComboBoxSystemType.Items.Add(groupName)
        Next
        ' Index 0 requires at least one group. Setting it raises SelectedIndexChanged, which reads
        ' m_config("EndType"), so the config must already hold that key.
        ComboBoxSystemType.SelectedIndex = 0

        MyGUI.ReadOnlyField(TextBoxTrussGirderPly, True)
        MyGUI.ReadOnlyField(TextBoxTrussSecondGirderPly, True)

        CheckBoxValleyPlacementTopDown.Enabled = False 'per ora lo disabilitiamo di default

        'read current assembly values to initialize form
        m_configCorrelation = New Dictionary(Of String, Control)
        ' The "group" entry binds the combo box, so the stored group applied by SetControlValues
        ' replaces the default selection of index 0.
        m_configCorrelation.Item("HipGirderTrusses") = CheckBoxHipGirderTrusses
        m_configCorrelation.Item("JackTrusses") = CheckBoxJackTrusses
        m_configCorrelation.Item("group") = ComboBoxSystemType
        m_configCorrelation.Item("RafterSupport") = CheckBoxRafterSupport
        m_configCorrelation.Item("ButtCut") = TextBoxButtCut
        m_configCorrelation.Item("TrussGirderPly") = TextBoxTrussGirderPly
        m_configCorrelation.Item("TrussSecondGirderPly") = TextBoxTrussSecondGirderPly
        m_configCorrelation.Item("ValleyPlacementTopDown") = CheckBoxValleyPlacementTopDown
        m_configCorrelation.Item("BottomChordOfValley") = CheckBoxBottomChordOfValley
        m_configCorrelation.Item("SheetingThickness") = TextBoxSheetingThickness
        'read values to form
        MyConfigForm.SetControlValues(m_config, m_configCorrelation)

        ' Call CheckField for all visible fields that need validation
        CheckFields(False)

        'update 2Dview
        RefreshPreviewTypeImage()

    End Sub

    Private Sub RefreshPreviewTypeImage()

        Dim groupName As String
        m_GridEndType = ""
        If (ComboBoxSystemType.SelectedIndex >= 0) Then groupName = ComboBoxSystemType.SelectedItem.ToString
        m_GridEndType = m_config("EndType")

        Dim hipGirderTrusses As Boolean = CheckBoxHipGirderTrusses.Checked
        Dim jackTrusses As Boolean = CheckBoxJackTrusses.Checked


    End Sub

    Private Sub ButtonHipConfiguration_Click(sender As Object, e As EventArgs) Handles ButtonHipConfiguration.Click

        Using dlg As New DialogConfigGridHip(CheckBoxHipGirderTrusses.Checked, CheckBoxJackTrusses.Checked, m_config, m_GridEndType, True, False)
            dlg.ShowDialog()
            ' Any other result leaves the current m_config unchanged.
            If dlg.DialogResult = DialogResult.OK Then m_config = dlg.m_config
        End Using

    End Sub

    Private Function CheckFields(showError As Boolean) As Boolean

        Dim res As Boolean = True

        ' VB's And does not short-circuit, so every field is still checked after one fails and
        ' each can show its own error.
        res = res And CheckField(TextBoxButtCut, showError, False)
        res = res And CheckField(TextBoxTrussGirderPly, showError, False)
        res = res And CheckField(TextBoxTrussSecondGirderPly, showError, False)
        res = res And CheckField(TextBoxSheetingThickness, showError, False)


        Return res

    End Function

    Private Function CheckField(ctrl As TextBox, Optional showError As Boolean = False, Optional forCalc As Boolean = False) As Boolean
        ' Hidden fields always pass, so layouts that hide a field never block OK.
        If Not ctrl.Visible Then
            Return True
        End If

        ' An error request from showError overrides forCalc. With both False the mode stays
        ' UseDefault.
        Dim show As TriState = TriState.UseDefault
        If forCalc Then show = TriState.False
        If showError Then show = TriState.True

        ' Decimal places allowed for lengths in the current unit system. The length fields below
        ' use it.
        Dim precision As Integer = GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Current) 'number of digit to round al length

        Select Case ctrl.Name
            Case "TextBoxTrussGirderPly", "TextBoxTrussSecondGirderPly"
                ' Ply counts must be whole numbers from 1 to 10 (precision 0). Or does not
                ' short-circuit, so CheckNumber runs even on a disabled box, but a disabled box
                ' always passes.
                Return MyGUI.CheckNumber(ctrl, 1, 10, show And ctrl.Enabled, 0) Or Not ctrl.Enabled
            Case "TextBoxSheetingThickness", "TextBoxButtCut"
                ' The bounds are 0 to 1000 mm, converted to user units and rounded.
                Return MyGUI.CheckNumber(ctrl, Math.Round(GuiUnits.MillimetersToUserUnits(0, MyUnitSystem.Current)), Math.Round(GuiUnits.MillimetersToUserUnits(1000, MyUnitSystem.Current)), show And ctrl.Enabled, precision) Or Not ctrl.Enabled
            Case Else
                ' An unsupported control name shows this message and then falls through to Return
                ' False.
                MsgBox("Error: CheckField: field '" & ctrl.Name & "' not supported", MsgBoxStyle.Exclamation, "CheckFieldError")
        End Select

        Return False

    End Function

    Private Sub ComboBoxSystemType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSystemType.SelectedIndexChanged

        RefreshPreviewTypeImage()

    End Sub


    Private Sub CheckBoxJackTrusses_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxJackTrusses.CheckedChanged

        RefreshPreviewTypeImage()

    End Sub

    Private Sub CheckBoxHipGirderTrusses_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxHipGirderTrusses.CheckedChanged

        RefreshPreviewTypeImage()

    End Sub

    Private Sub TextBoxSheetingThickness_Leave(sender As Object, e As EventArgs) Handles TextBoxSheetingThickness.Leave

        ' Runs with showError False, so leaving the field checks it in the default display mode
        ' rather than forcing an error message.
        CheckField(DirectCast(sender, TextBox), False, False)

    End Sub

    Private Sub TextBoxTrussGirderPly_Leave(sender As Object, e As EventArgs) Handles TextBoxTrussGirderPly.Leave

        CheckField(DirectCast(sender, TextBox), False, False)

    End Sub

    Private Sub TextBoxTrussSecondGirderPly_Leave(sender As Object, e As EventArgs) Handles TextBoxTrussSecondGirderPly.Leave

        CheckField(DirectCast(sender, TextBox), False, False)

    End Sub

    Private Sub TextBoxButtCut_Leave(sender As Object, e As EventArgs) Handles TextBoxButtCut.Leave

        CheckField(DirectCast(sender, TextBox), False, False)

    End Sub

    Private Sub DialogModifyTrussSystem_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested

        ' F1 anywhere in the dialog opens the application help.
        EHelpF1.OpenHelp()

    End Sub

End Class
