' Shows a settings dialog for framing made of two beams. The caller passes in a shared Config
' dictionary and a list of beam type names. On load, six controls are filled from Config, and the
' last framing member text and beam type are restored from per-package, per-component saved
' values. On OK, the control values are written back into Config and those two values are saved
' again. The offset box is editable only while beginning justification is checked.
Imports System.ComponentModel

Namespace Forms
Friend Class FormFrameTwoBeams

    Public Config As Dictionary(Of String, Object)
    Private ReadOnly m_BeamTypes As List(Of String)

    ''' <summary>
    ''' Created in Load, so it is Nothing until the form loads; SetControlValues and
    ''' GetControlValues both use this same list of controls.
    ''' </summary>
    Private configCorrelation As List(Of System.Windows.Forms.Control)

    Public Sub New(config As Dictionary(Of String, Object), beamTypes As List(Of String))
        InitializeComponent()
        Utilities.FormUtils.TextRendering.Set(Me)
        Me.Config = config
        Me.m_BeamTypes = beamTypes
    End Sub

    Private Sub DialogConfigFrameTwoBeams_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        configCorrelation = New List(Of System.Windows.Forms.Control)
        configCorrelation.Add(TextBoxSpacing)
        configCorrelation.Add(TextBoxOffset)
        configCorrelation.Add(RadioButtonJustificationBeginning)
        configCorrelation.Add(RadioButtonJustificationCenter)
        configCorrelation.Add(TextBoxNumber)
        configCorrelation.Add(ComboBoxBeamType)

        ' The key joins the package id and the component id, so each component keeps its own saved
        ' values; "Outlooker" is used when nothing has been saved yet.
        TextBoxFramingMember.Text = Tallenex.Revit.Libs.MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "Frame2BeamsFramingMember", "Outlooker")

        For Each beamType As String In m_BeamTypes
            ComboBoxBeamType.Items.Add(beamType)
        Next

        ' Index 0 is selected first, so a saved name that is missing or no longer in the list
        ' still leaves a valid selection.
        If ComboBoxBeamType.SelectedIndex = -1 And ComboBoxBeamType.Items.Count > 0 Then
            'Load Last Type Name
            ComboBoxBeamType.SelectedIndex = 0
            Dim lastTypeName As String = Tallenex.Revit.Libs.MyConfigReg.LoadLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "Frame2BeamsLastTypeName", "")
            If Not String.IsNullOrWhiteSpace(lastTypeName) AndAlso m_BeamTypes.Contains(lastTypeName) Then
                ComboBoxBeamType.SelectedItem = lastTypeName
            End If
        End If

        ' Runs after the combo is filled and the saved type is applied, so the items exist before
        ' Config values are pushed into the controls.
        Tallenex.Gui.GuiControlValues.SetControlValues(Config, configCorrelation, False, False)

        ' Imposta il focus iniziale sul bottone di apply
        Utilities.FormUtils.AutoFocusControl.Bind(Me, ButtonOK)

        ' Called here so the offset box matches the radio state just loaded from Config.
        RefreshForm()

    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click

        Tallenex.Gui.GuiControlValues.GetControlValues(Config, configCorrelation)

        ' This may save an empty value when no item is selected; Load ignores blank names and
        ' names not in m_BeamTypes.
        Tallenex.Revit.Libs.MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "Frame2BeamsLastTypeName", CStr(ComboBoxBeamType.SelectedItem))

        Tallenex.Revit.Libs.MyConfigReg.SaveLastValue(CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id, "Frame2BeamsFramingMember", Me.TextBoxFramingMember.Text)

        DialogResult = DialogResult.OK
        Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click

        DialogResult = DialogResult.Cancel
        Close()

    End Sub

    Private Sub RefreshForm()

        ' Updating dynamic behavior for textbox
        TextBoxOffset.ReadOnly = Not RadioButtonJustificationBeginning.Checked

    End Sub

    ''' <summary>
    ''' Both radios refresh the form, so changing either one keeps the offset box's read-only state
    ''' in step.
    ''' </summary>
    Private Sub RadioButtonJustificationBeginning_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonJustificationBeginning.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub RadioButtonJustificationCenter_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonJustificationCenter.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub FormFrameTwoBeams_HelpRequested(sender As System.Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

    Private Sub ComboBoxBeamType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxBeamType.SelectedIndexChanged

    End Sub

End Class
End Namespace
