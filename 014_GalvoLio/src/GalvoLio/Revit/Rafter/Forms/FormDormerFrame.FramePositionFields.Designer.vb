Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

    Friend WithEvents TableLayoutPanelMain As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonCancel As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents GroupBoxFrameType As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents LabelFamily As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ComboBoxFrameType As Tallenex.Gui.Forms.GuiComboBox
    Friend WithEvents ComboBoxFrameFamily As Tallenex.Gui.Forms.GuiComboBox
    Friend WithEvents LabelType As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxOpeningPosition As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents LabelFrameLevel As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelFrameLength As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelFrameHeight As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxFrameLength As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents ButtonFramePickBeamPosition1 As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents CheckBoxFrameLevelByPickBeam1 As CheckBox
    Friend WithEvents CheckBoxFrameLengthManual As CheckBox
    Friend WithEvents CheckBoxFrameLevelByPickBeam2 As CheckBox
    Friend WithEvents CheckBoxFrameLengthByPickBeam1 As CheckBox
    Friend WithEvents CheckBoxFrameLengthByPickBeam2 As CheckBox
    Friend WithEvents CheckBoxFrameHeightByPickBeam1 As CheckBox
    Friend WithEvents CheckBoxFrameHeightByPickBeam2 As CheckBox
    Friend WithEvents TextBoxFrameHeight As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxFrameHeightManual As CheckBox
    Friend WithEvents GroupBox6 As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents MuiLabel8 As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents MuiButton2 As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents MuiLabel9 As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ButtonFramePickBeamPosition2 As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelFramePositionFinalValue As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents CheckBoxFrameLevelManual As CheckBox
    Friend WithEvents ComboBoxFrameLevel As Tallenex.Gui.Forms.GuiComboBox
    Friend WithEvents LabelFrameOffset As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxFrameOffset As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxFrameOffsetManual As CheckBox
    Friend WithEvents CheckBoxFrameOffsetByPickBeam1 As CheckBox
    Friend WithEvents CheckBoxFrameOffsetByPickBeam2 As CheckBox
    Friend WithEvents CheckBoxFramePositionByPickBeam2 As CheckBox
    Friend WithEvents CheckBoxFramePositionByPickBeam1 As CheckBox
    Friend WithEvents LabelFramePosition As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents CheckBoxFramePositionManual As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents ComboBoxFramePositionByPickBeamX As Tallenex.Gui.Forms.GuiComboBox
    Friend WithEvents TextBoxFramePositionByPickBeamXFix As Tallenex.Gui.Forms.GuiTextBox
End Class
End Namespace
