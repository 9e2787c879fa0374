' Edits a shared dictionary of frame settings. On load, values from Config fill the beam-size
' boxes, and in two-beam mode also the spacing, offset and justification controls. On OK, every
' control is validated and the values are written back into the same dictionary. Callers set
' beamTypes, and optionally CurrentBeamType, before showing the form. In single-beam mode the
' positioning group is hidden, the title changes, and the chosen symbol's text is stored in
' Config.
Imports Tallenex.Gui
Imports Tallenex.Mui
Imports Tallenex.Revit
Imports Tallenex.Revit.Libs
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.Utilities

Namespace GalvoLio.Revit.Rafter.Forms
Friend Class FormFrameTwoBeams : Inherits Tallenex.Mui.Forms.MuiForm

    Public beamTypes As List(Of FamilySymbolExt)
    ''' <summary>
    ''' Gates the beam-type handler, so filling the size boxes can be muted while the combo box is
    ''' being bound.
    ''' </summary>
    Dim _proceed As Boolean = True
    Public CurrentBeamType As FamilySymbolExt
    Dim _twoBeamsConfig As Boolean = True


    Sub New(ByVal config As Dictionary(Of String, Object), Optional twoBeamsConfig As Boolean = True)
        MyBase.New()
        InitializeComponent()
        _twoBeamsConfig = twoBeamsConfig
        GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)

        If Not twoBeamsConfig Then
            GroupBoxBeamPositioning.Visible = False
        End If

        Me.Config = config
    End Sub

    Public Config As Dictionary(Of String, Object)
    ''' <summary>
    ''' Built in Load and reused by OK, so the same controls are read and written; in single-beam
    ''' mode it holds only the two size boxes.
    ''' </summary>
    Dim configCorrelation As List(Of Control)

    Private Sub DialogConfigFrameTwoBeams_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        configCorrelation = New List(Of Control)
        configCorrelation.Add(TextBoxBeamB)
        configCorrelation.Add(TextBoxBeamH)
        If _twoBeamsConfig Then
            configCorrelation.Add(TextBoxSpacing)
            configCorrelation.Add(TextBoxOffset)
            configCorrelation.Add(RadioButtonJustificationBeginning)
            configCorrelation.Add(RadioButtonJustificationCenter)
        End If

        ' Runs before the beam-type handler, so when beamTypes is non-empty the chosen type's
        ' sizes replace any saved B and H.
        GuiControlValues.SetControlValues(Config, configCorrelation, False, False)

        If Not CollectionUtils.IsNullOrEmpty(beamTypes) Then
            ' With a current type given, the handler is muted while binding raises its own
            ' selection change, so the boxes are filled from that type rather than the first item.
            _proceed = CurrentBeamType Is Nothing
            ComboBoxBeamType.DataSource = beamTypes
            _proceed = True
            If CurrentBeamType IsNot Nothing Then
                ComboBoxBeamType.SelectedItem = CurrentBeamType
                ' Called directly so the size boxes match the selected type whether or not the
                ' assignment raised the event.
                ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
            Else
                ComboBoxBeamType.SelectedIndex = 0
                ComboBoxBeamType_SelectedIndexChanged(Nothing, Nothing)
            End If
        End If

        GalvoLio.Utilities.FormUtils.AutoFocusControl.Bind(Me, ButtonOK)

        RefreshForm()

        If Not _twoBeamsConfig Then
            Me.Text = Mui.GetMuiText("CommandFrameOpeningsByFace_DisplayName", Nothing, Nothing, False, False)
        End If


        Dim comboBox = ComboBoxBeamType
        ' Widens the drop-down list to fit the longest beam-type name.
        GuiControlUtils.SetDropDownWidthByLongestText(comboBox)
        ComboBoxBeamType = comboBox
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As System.EventArgs) Handles ButtonOK.Click
        ' Values reach Config only when every check passes; otherwise the form stays open.
        If GuiCheckAll(True, False, False) Then

            GuiControlValues.GetControlValues(Config, configCorrelation)
            Me.DialogResult = DialogResult.OK

            If Not _twoBeamsConfig AndAlso ComboBoxBeamType.DataSource IsNot Nothing AndAlso ComboBoxBeamType.SelectedItem IsNot Nothing Then
                ' The symbol's ToString text is stored, so any later lookup must match that text.
                Config("FrameOpeningLastUsedBeamSymbol") = ComboBoxBeamType.SelectedItem.ToString()
            End If

            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub RefreshForm()
        ' Offset is editable only while beginning justification is chosen.
        TextBoxOffset.ReadOnly = Not RadioButtonJustificationBeginning.Checked
    End Sub

    Private Sub RadioButtonJustificationBeginning_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonJustificationBeginning.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub RadioButtonJustificationCenter_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonJustificationCenter.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub FormFrameTwoBeams_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        EHelpF1.OpenHelp()
    End Sub

    Private Sub ComboBoxBeamType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBeamType.SelectedIndexChanged
        If _proceed AndAlso ComboBoxBeamType.DataSource IsNot Nothing AndAlso ComboBoxBeamType.SelectedItem IsNot Nothing Then
            Dim beamType As FamilySymbolExt = TryCast(ComboBoxBeamType.SelectedItem, FamilySymbolExt)
            ' Sizes are stored in feet; for example b = 0.5 shows as 152.4 when user units are
            ' millimetres, rounded to the digits RoundLength gives.
            TextBoxBeamB.Text = Math.Round(GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(beamType.Symbol, "b", Nothing)), MyUnitSystem.Undefined), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
            TextBoxBeamH.Text = Math.Round(GuiUnits.FeetToUserUnits(CDbl(MyParameter.GetValue(beamType.Symbol, "h", "d")), MyUnitSystem.Undefined), GuiUnits.RoundLength(MyUnitType.Length, MyUnitSystem.Undefined))
        End If
    End Sub

    Private Sub TableLayoutPanel2_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel2.Paint

    End Sub
End Class
End Namespace
