Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

    Friend WithEvents ComboBoxFrameLengthByPickBeamFix As Tallenex.Gui.Forms.GuiComboBox
    Friend WithEvents TextBoxFrameLengthByPickBeamFix As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxFrameLengthByPickBeam2 As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxFrameLengthByPickBeam1 As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents ComboBoxFrameHeightByPickBeamType As Tallenex.Gui.Forms.GuiComboBox
    Friend WithEvents TextBoxFrameHeightByPickBeamFix As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents TextBoxFrameHeightByPickBeam2 As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxFrameHeightByPickBeam1 As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxFrameDepthView As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelFrameJustification As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ComboBoxFrameJustification As Tallenex.Gui.Forms.GuiComboBox
    Friend WithEvents LabelFrameDepthView As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ToolTipMain As ToolTip
    Friend WithEvents TableLayoutPanelFramePitch As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelFrameOffsetFromStartPoint As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelFramePitchLeft As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelFramePitchRight As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelFramePitchLeftPitch As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxFramePitchTopLeft As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxFramePitchTopRight As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxFramePitchBottomRight As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents ButtonFramePickPitchTopLeft As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelFrameOrientation As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents CheckBoxFrameOrientationByPickPitchTopLeft As CheckBox
    Friend WithEvents ComboBoxFramePositionByPickBeamY As Tallenex.Gui.Forms.GuiComboBox
    Friend WithEvents TextBoxFramePositionByPickBeamYFix As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TableLayoutPanelOpeningParams As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel23 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel22 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioButtonOpeningTypeNone As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonOpeningTypeWindow As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonOpeningTypeDoor As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelOpeningHeadHeight As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelOpeningSillHeight As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelOpeningWidth As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelOpeningHeight As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelOpeningFromLevel As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ButtonOpeningPick As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents TableLayoutPanel25 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBoxOpeningHeadHeightFromLevel As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningHeadHeightFromLevel As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel26 As TableLayoutPanel
    Friend WithEvents TextBoxOpeningSillHeightFromLevel As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningSillHeightFromLevel As CheckBox
    Friend WithEvents TextBoxOpeningHeadHeightFix As Tallenex.Gui.Forms.GuiTextBox
End Class
End Namespace
