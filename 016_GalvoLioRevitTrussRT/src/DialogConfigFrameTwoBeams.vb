' A Windows Forms dialog for editing four numeric settings (BeamB, BeamH, Spacing, Offset) held in
' the dictionary given to the constructor. On load it pairs each config key with a text box, fills
' the boxes through MyConfigForm.SetControlValues, and runs a silent validation pass. OK validates
' again with errors shown and, only if every field passes, writes the box values back into that
' same dictionary before closing. Cancel closes without writing anything back.
Imports Tallenex.Revit
Imports Tallenex.Revit.Libs
Imports Tallenex.Revit.UnitUtilities
Imports GalvoLio.Truss.AssemblyTT.RT.Util

Imports GalvoLio.Utilities
Imports System.Windows.Forms

Public Class DialogConfigFrameTwoBeams

  '####################

  '### Members #####################################################################################################################################

  Public m_config As Dictionary(Of String, Object)
  ''' <summary>
  ''' Maps each config key to the text box that edits it; it is built in Load, so it is Nothing
  ''' until the form loads.
  ''' </summary>
  Private m_configCorrelation As Dictionary(Of String, Control)

  '####################

  '### Constructor #################################################################################################################################

  Public Sub New(ByVal config As Dictionary(Of String, Object))
    InitializeComponent()

    Me.m_config = config

    FormUtils.TextRendering.Set(Me)
    FormUtils.AutoFocusControl.Bind(Me, OK_Button)
  End Sub

  '### Load #######################################################################################################################################

  Private Sub DialogConfigFrameTwoBeams_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    m_configCorrelation = New Dictionary(Of String, Control)

    m_configCorrelation("BeamB") = TextBoxBeamB
    m_configCorrelation("BeamH") = TextBoxBeamH
    m_configCorrelation("Spacing") = TextBoxSpacing
    m_configCorrelation("Offset") = TextBoxOffset

    ' The key-to-control map must be complete before this call, since it decides which config
    ' entries reach which boxes.
    MyConfigForm.SetControlValues(m_config, m_configCorrelation)

    ' Runs validation with showError False, so CheckField passes TriState.UseDefault; the result
    ' is ignored.
    CheckFields(False)
  End Sub

  '### Check ######################################################################################################################################

  Private Function CheckFields(ByVal showError As Boolean) As Boolean
    Dim result As Boolean = True

    ' Uses And rather than AndAlso so every field is still checked after one fails.
    result = result And CheckField(TextBoxBeamB, showError)
    result = result And CheckField(TextBoxBeamH, showError)
    result = result And CheckField(TextBoxSpacing, showError)
    result = result And CheckField(TextBoxOffset, showError)

    Return result
  End Function

  Private Function CheckField(ByVal ctrl As Windows.Forms.TextBox, Optional ByVal showError As Boolean = False, Optional ByVal forCalc As Boolean = False) As Boolean
    ' A hidden field always counts as valid.
    If Not ctrl.Visible Then
      Return True
    End If

    Dim state As TriState = TriState.UseDefault
    ' showError is applied last, so it wins over forCalc when both are True.
    If forCalc Then state = TriState.False
    If showError Then state = TriState.True

    Dim intUnit As Integer = GuiUnits.RoundLength

    Select Case ctrl.Name
      Case "TextBoxBeamB",
           "TextBoxBeamH"

        ' Width and height must lie between 20 and 500 mm, converted to user units and rounded. In
        ' millimetres, the bounds stay 20 and 500.
        Return MyGUI.CheckNumber(ctrl, Math.Round(GuiUnits.MillimetersToUserUnits(20)), Math.Round(GuiUnits.MillimetersToUserUnits(500)), state, intUnit)

      Case "TextBoxSpacing", "TextBoxOffset"

        ' Spacing and offset may range from 0 to 50000 mm in user units.
        Return MyGUI.CheckNumber(ctrl, Math.Round(GuiUnits.MillimetersToUserUnits(0)), Math.Round(GuiUnits.MillimetersToUserUnits(50000)), state, intUnit)

      ' Matching is by control name, so renaming a text box makes its check fail here.
      Case Else
        MsgBox("Error: CheckField: field '" & ctrl.Name & "' not supported", MsgBoxStyle.Exclamation, "CheckFieldError")
        Return False

    End Select
  End Function


  '### Action button ###############################################################################################################################

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' If any field fails, the dialog stays open and the config is not changed.
    If CheckFields(True) Then
      MyConfigForm.GetControlValues(m_config, m_configCorrelation)

      Me.DialogResult = DialogResult.OK
      Me.Close()
    End If
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  '### Enter field and validate ####################################################################################################################

  Private Sub TextBoxSpacing_Leave(sender As Object, e As EventArgs) Handles TextBoxSpacing.Leave
    ' The sender is the text box being left, passed on as Object.
    CheckField(sender)
  End Sub

  Private Sub TextBoxOffset_Leave(sender As Object, e As EventArgs) Handles TextBoxOffset.Leave
    CheckField(sender)
  End Sub

  '### Help #######################################################################################################################################

  Private Sub DialogConfigFrameTwoBeams_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    EHelpF1.OpenHelp()
  End Sub

End Class
