' A modal dialog that edits a settings dictionary describing a truss end type and its overhang.
' The caller assigns m_config before showing it. Load selects the image combo entry from
' "EndType", copies dictionary values into the correlated controls, and RefreshTextBoxes shows or
' hides inputs for the selected end. OK validates, writes the controls back, and derives
' "EndType", "OFNumber" and "Cantilever". The framing-settings sub-dialog may replace m_config.
' Metal mode rebuilds the image list, which changes the combo position that means cantilevered.
Imports Tallenex.Gui
Imports Tallenex.Revit.Libs
Imports GalvoLio.Truss
Imports GalvoLio.Utilities.FormUtils

Friend Class FormModifyTrussEndsAndOverhang

    Public m_config As Dictionary(Of String, Object)
    Public m_showOverhangs As Boolean

    Private m_group As String = Nothing

    Private m_configCorrelation As List(Of Control)

    ''' <summary>
    ''' Compared with the raw ComboBoxBeam.SelectedIndex, not the mapped index from
    ''' GetSelectedIndex. The default is 4, and metal mode sets it to 2.
    ''' </summary>
    Private cantiliveredConfigurationIndex As Integer = 4

    Public Sub New(ByVal group As String)

        InitializeComponent()

        Me.m_group = group

        TextRendering.Set(Me)

        AutoFocusControl.Bind(Me, ButtonOK)

        If AssemblyTT.GLOBAL_SETTINGS.IS_METAL Then

            Try

                cantiliveredConfigurationIndex = 2

                ' Removes the five images at positions 1 to 5, then positions 0 and 6, then
                ' appends three metal images with keys "1", "5" and "0" in that order. Any
                ' exception is swallowed, leaving the list as far as it got.
                Me.ImageListBeams.Images.RemoveAt(1)
                Me.ImageListBeams.Images.RemoveAt(1)
                Me.ImageListBeams.Images.RemoveAt(1)
                Me.ImageListBeams.Images.RemoveAt(1)
                Me.ImageListBeams.Images.RemoveAt(1)

                Me.ImageListBeams.Images.RemoveAt(0)
                Me.ImageListBeams.Images.RemoveAt(0)

                Me.ImageListBeams.Images.Add(1, My.Resources.Resources.OF_N1_Metal)
                Me.ImageListBeams.Images.Add(5, My.Resources.Resources.OF_N5_Metal)
                Me.ImageListBeams.Images.Add(0, My.Resources.Resources.OF_N0_Metal)

                Me.LabelCutH.Text = "Height"
                Me.LabelFramingLength.Text = "Width"

            Catch ex As Exception

            End Try

        Else

            ' The higher index is removed first so that position 3 still refers to the original
            ' fourth image.
            Me.ImageListBeams.Images.RemoveAt(5)
            Me.ImageListBeams.Images.RemoveAt(3)

        End If

    End Sub

    Private Sub DialogCommonRafterCreateConfig_Load(sender As Object, e As EventArgs) Handles Me.Load

        MyGUI.ComboBoxInit(Me.ComboBoxBeam, Me.ImageListBeams, Nothing, False)

        ' The end-overhang inputs apply only to these groups. Lines further down AND this with
        ' m_showOverhangs.
        LabelOverhangEnd.Visible = (m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "HipEnd" Or m_group = "SpecialMultitype")
        Me.TextBoxOverhangEnd.Visible = (m_group = "Common" Or m_group = "Scissors" Or m_group = "Gable" Or m_group = "MonoPitch" Or m_group = "HipEnd" Or m_group = "SpecialMultitype")

        ' Forced to False regardless of what the caller set, so the overhang group and both
        ' overhang boxes end up hidden.
        m_showOverhangs = False

        GroupBoxOverhang.Visible = m_showOverhangs
        CheckBoxSetOverhang.Visible = m_showOverhangs
        TextBoxOverhangStart.Visible = TextBoxOverhangStart.Visible And m_showOverhangs
        TextBoxOverhangEnd.Visible = TextBoxOverhangEnd.Visible And m_showOverhangs


        Try

            ' Falls back to the first entry if m_config is Nothing, lacks "EndType", or the lookup
            ' throws. Setting SelectedIndex raises SelectedIndexChanged, which runs
            ' RefreshTextBoxes.
            ComboBoxBeam.SelectedIndex = UCConfigureTrussEndsAndOverhang.GetIndexToSelect(m_config("EndType"))

        Catch ex As Exception

            ComboBoxBeam.SelectedIndex = 0

        End Try


        ' The same control list is used to load values here and to read them back in
        ' ButtonOK_Click and before opening the framing dialog.
        m_configCorrelation = New List(Of Control)

        m_configCorrelation.Add(TextBoxCut)
        m_configCorrelation.Add(CheckBoxSetOverhang)
        m_configCorrelation.Add(TextBoxOverhangStart)
        m_configCorrelation.Add(TextBoxOverhangEnd)
        m_configCorrelation.Add(TextBoxOFFrontVWOverhang)

        If m_config IsNot Nothing Then Tallenex.Gui.GuiControlValues.SetControlValues(Me.m_config, m_configCorrelation, True, True)

        RefreshTextBoxes()

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' If validation fails, the dialog stays open and m_config is left untouched.
        If GuiCheckAll(True, False, False) Then
            GuiControlValues.GetControlValues(m_config, m_configCorrelation)

            ' Stores the mapped index, not the raw combo position.
            m_config("EndType") = UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam)

            ' For example, in non-metal mode raw position 4 gives OFNumber 7 and Cantilever True.
            ' Otherwise OFNumber is the mapped index plus one, so mapped index 2 gives 3.
            If ComboBoxBeam.SelectedIndex = cantiliveredConfigurationIndex Then
                m_config("OFNumber") = 7
                m_config("Cantilever") = True
            Else
                m_config("OFNumber") = UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) + 1
                m_config("Cantilever") = False
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ComboBoxBeam_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxBeam.DrawItem
        MyGUI.ComboBoxDrawItem(sender, e)
    End Sub

    ''' <summary>
    ''' Visibility is keyed on the mapped index: cut height for 2 to 4, and framing length for 3 to
    ''' 5, so 3 and 4 show both. The cantilever title uses the raw position instead.
    ''' </summary>
    Private Sub RefreshTextBoxes()

        Me.LabelCutH.Visible = UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 2 Or UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 3 Or UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 4
        Me.TextBoxCut.Visible = UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 2 Or UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 3 Or UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 4

        If ComboBoxBeam.SelectedIndex = cantiliveredConfigurationIndex Then
            GroupBox1.Text = "End type - Cantilevered"
        Else
            GroupBox1.Text = "End type"
        End If

        Me.LabelFramingLength.Visible = UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 3 Or UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 4 Or UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 5
        Me.TextBoxOFFrontVWOverhang.Visible = UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 3 Or UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 4 Or UCConfigureTrussEndsAndOverhang.GetSelectedIndex(ComboBoxBeam) = 5

        TextBoxOverhangStart.ReadOnly = Not Me.CheckBoxSetOverhang.Checked
        TextBoxOverhangEnd.ReadOnly = Not Me.CheckBoxSetOverhang.Checked

        ' While manual overhang is off, the boxes are refilled from the "_Default" keys. The end
        ' box is refilled only when it is visible.
        If Not Me.CheckBoxSetOverhang.Checked Then 'Set default value
            Dim dicctionary As New Dictionary(Of String, Control)
            dicctionary("OverhangStart_Default") = TextBoxOverhangStart
            If TextBoxOverhangEnd.Visible Then
                dicctionary("OverhangEnd_Default") = TextBoxOverhangEnd
            End If

            Tallenex.Gui.GuiControlValues.SetControlValues(Me.m_config, dicctionary, False)

        End If

    End Sub

    Private Sub CheckBoxModifyOverhang_CheckedChanged(sender As Object, e As EventArgs)
        RefreshTextBoxes()
    End Sub

    Private Sub ButtonOverhangFramingSettings_Click(sender As Object, e As EventArgs) Handles ButtonOverhangFramingSettings.Click
        ' Saves current edits into m_config first so the sub-dialog sees them. On Cancel, that
        ' write-back stays in m_config.
        GuiControlValues.GetControlValues(m_config, m_configCorrelation)
        Dim dlg As New FormModifyTrussOverhangFraming(m_config)
        dlg.ShowDialog()

        If dlg.DialogResult = DialogResult.OK Then
            ' The whole dictionary is replaced, but the correlated controls are not reloaded from
            ' it.
            m_config = dlg.m_config
        End If

        dlg.Dispose()
        dlg = Nothing
    End Sub

    ''' <summary>
    ''' Handles Click rather than CheckedChanged, so it reacts to user toggles only.
    ''' </summary>
    Private Sub CheckBoxSetOverhang_Click(sender As Object, e As EventArgs) Handles CheckBoxSetOverhang.Click
        RefreshTextBoxes()
    End Sub

    Private Sub ComboBoxBeam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeam.SelectedIndexChanged
        RefreshTextBoxes()
    End Sub

    ''' <summary>
    ''' F1 opens the help system.
    ''' </summary>
    Private Sub FormModifyTrussEndsAndOverhang_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub
End Class
