' Edits the settings of a sleeper beam. The caller sets beamTypes, and optionally CurrentBeamType,
' then shows the form with a config dictionary. On load, six text boxes are filled from the
' config, and picking a beam type writes its b and h into both the config and the text boxes. OK
' checks the inputs, copies the text box values back into the same dictionary and returns OK. The
' pick-slope button returns Retry, so the caller can pick a slope, call SetRotationAngleAndSlope
' and SetPicked, and show the form again.
Imports GalvoLio.Utilities
Imports Tallenex.Revit.Libs

Namespace GalvoLio.Revit.Rafter.Forms
Partial Friend Class FormSleeper
    Inherits Tallenex.Mui.Forms.MuiForm

    Public beamTypes As List(Of ElementUtils.StorageClasses.FamilySymbolExt)
    ''' <summary>
    ''' Gates the SelectedIndexChanged handler, because binding a DataSource can raise that event
    ''' before the wanted item is selected.
    ''' </summary>
    Dim _proceed As Boolean = True
    Public CurrentBeamType As ElementUtils.StorageClasses.FamilySymbolExt

    Private m_insertMode As Boolean = False
    Public m_config As Dictionary(Of String, Object)

    ''' <summary>
    ''' Lists the controls whose values are copied between the form and m_config, in both
    ''' directions.
    ''' </summary>
    Private m_configCorrelation As List(Of Control)

    Private m_loaded As Boolean = False
    ''' <summary>
    ''' In insert mode, OK is refused until the caller sets this through SetPicked(True).
    ''' </summary>
    Private m_picked As Boolean = False

    Public Sub New(insertMode As Boolean, config As Dictionary(Of String, Object))
        InitializeComponent()

        Utilities.FormUtils.TextRendering.Set(Me)

        m_insertMode = insertMode
        m_config = config
    End Sub

    Private Sub DialogConfigFrameTwoBeams_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If Not m_loaded Then
            ' Define which fields are to record
            m_configCorrelation = New List(Of Control)
            m_configCorrelation.Add(TextBoxBeamB)
            m_configCorrelation.Add(TextBoxBeamH)
            m_configCorrelation.Add(TextBoxRotationAngle)
            m_configCorrelation.Add(TextBoxLayOnSlopeAngle)
            m_configCorrelation.Add(TextBoxCutAngleStart)
            m_configCorrelation.Add(TextBoxCutAngleEnd)
            ' Set values from config


            Tallenex.Gui.GuiControlValues.SetControlValues(m_config, m_configCorrelation, False, False)

            ' When beamTypes is Nothing or empty, the combo box stays unbound and the B and H
            ' boxes keep the values from the config.
            If Not beamTypes.IsNullOrEmpty() Then
                ' When a current type is given, the handler is muted while binding, so the first
                ' list item's b and h are not written into the config before the intended item is
                ' selected.
                _proceed = (CurrentBeamType Is Nothing)
                ComboBoxBeamType.DataSource = beamTypes
                _proceed = True
                If CurrentBeamType IsNot Nothing Then
                    ComboBoxBeamType.SelectedItem = CurrentBeamType
                    ' Called directly, so b and h of the chosen type reach the config and the text
                    ' boxes even if setting the selection raises no event.
                    ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
                Else
                    ComboBoxBeamType.SelectedIndex = 0
                    ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
                End If
            End If

            ' Load runs again each time the form is reshown after Retry, so this flag keeps the
            ' user's edits from being reset from the config.
            m_loaded = True
        End If

        ' Controlls for pick slope infos 
        GroupBoxLayOnSlope.visible = m_insertMode


        Utilities.GuiControlUtils.SetDropDownWidthByLongestText(ComboBoxBeamType)

    End Sub

    ''' <summary>
    ''' Sets the displayed values only; m_config receives them when OK copies the control values
    ''' back.
    ''' </summary>
    Public Sub SetRotationAngleAndSlope(RotationAngle As Double, LayOnSlopeAngle As Double)
        TextBoxRotationAngle.GuiValue = RotationAngle
        TextBoxLayOnSlopeAngle.GuiValue = LayOnSlopeAngle
    End Sub


    Public Sub SetCutAngles(cutAngleStart As Double, cutAngleEnd As Double)
        TextBoxCutAngleStart.GuiValue = cutAngleStart
        TextBoxCutAngleEnd.GuiValue = cutAngleEnd
    End Sub

    Public Sub SetPicked(picked As Boolean)
        m_picked = picked
    End Sub

    Private Sub ButtonPickSlopeBeam_Click(sender As Object, e As EventArgs) Handles ButtonPickSlopeBeam.Click
        ' Retry closes the form without writing to the config, which lets the caller run a slope
        ' pick and show the form again.
        DialogResult = DialogResult.Retry
        Close()
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        If m_insertMode And Not m_picked Then
            Tallenex.Mui.MuiMessageBox.ShowError("Error_SleeperPickSlope", "Pick slope to lay sleeper on.", Nothing, Nothing, False)
            Exit Sub
        End If
        ' If validation fails, the form stays open and m_config is unchanged.
        If GuiCheckAll(True, False, False) Then
            ' Write values to config
            Tallenex.Gui.GuiControlValues.GetControlValues(m_config, m_configCorrelation)

            DialogResult = DialogResult.OK

            Close()
        End If
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub


    Private Sub FormSleeper_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        ' Clicking an empty part of the form moves focus off the text boxes and onto OK.
        ButtonOK.focus()
    End Sub
    Private Sub TableLayoutPanel2_Click(sender As Object, e As EventArgs) Handles TableLayoutPanelMain.Click
        ButtonOK.focus()
    End Sub
    Private Sub GroupBoxBeamType_Click(sender As Object, e As EventArgs) Handles GroupBoxBeamType.Click
        ButtonOK.focus()
    End Sub
    Private Sub GroupBoxLayOnSlope_Click(sender As Object, e As EventArgs) Handles GroupBoxLayOnSlope.Click
        ButtonOK.focus()
    End Sub
    Private Sub TableLayoutPanel5_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel5.Click
        ButtonOK.focus()
    End Sub
    Private Sub GroupBoxCutAngles_Click(sender As Object, e As EventArgs) Handles GroupBoxCutAngles.Click
        ButtonOK.focus()
    End Sub
    Private Sub TableLayoutPanel4_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel4.Click
        ButtonOK.focus()
    End Sub

    Private Sub FormSleeper_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

    Private Sub ComboBoxBeamType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeamType.SelectedIndexChanged

        If _proceed Then
            If ComboBoxBeamType.DataSource IsNot Nothing AndAlso ComboBoxBeamType.SelectedItem IsNot Nothing Then

                Dim beamSym = TryCast(ComboBoxBeamType.SelectedItem, ElementUtils.StorageClasses.FamilySymbolExt)
                ' The config receives the raw parameter values, while the text boxes show them
                ' converted from feet to user units.
                m_config("BeamB") = MyParameter.GetValue(beamSym.Symbol, "b", Nothing)
                m_config("BeamH") = MyParameter.GetValue(beamSym.Symbol, "h", "d")

                ' The value is rounded to the number of decimals returned by RoundLength for
                ' lengths.
                TextBoxBeamB.Text = Math.Round(Tallenex.Gui.GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(beamSym.Symbol, "b", Nothing)), Tallenex.Gui.MyUnitSystem.Undefined), Tallenex.Gui.GuiUnits.RoundLength(Tallenex.Gui.MyUnitType.Length, Tallenex.Gui.MyUnitSystem.Undefined))
                TextBoxBeamH.Text = Math.Round(Tallenex.Gui.GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(beamSym.Symbol, "h", "d")), Tallenex.Gui.MyUnitSystem.Undefined), Tallenex.Gui.GuiUnits.RoundLength(Tallenex.Gui.MyUnitType.Length, Tallenex.Gui.MyUnitSystem.Undefined))

            End If
        End If

    End Sub
End Class
End Namespace
