Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

    Friend WithEvents TextBoxKingStudQuantity As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxTrimmingStudQuantity As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxTrimmingStudDepth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxTrimmingStudWidth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxLintelPlateDepth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxJackStudDepth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxJackStudWidth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxLintelPlateWidth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxSillPlateQuantity As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents ButtonLintelPlateConfigurationLess As Button
    Friend WithEvents ButtonLintelPlateConfigurationMore As Button
    Friend WithEvents TextBoxLintelPlateConfiguration As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents ImageListFramingType As ImageList
    Friend WithEvents ImageListLintelConfig As ImageList
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents LabelSetRidgeTop As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelSetRidgeBottom As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelSetRidge As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelSetRidgeDist As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ButtonFramePickSetRidgeTop As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonFramePickSetRidgeBottom As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents GroupBoxRidgePosition As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents LabelTopRidgeCenterOffset As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelTopRidgeB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel19 As TableLayoutPanel
    Friend WithEvents TextBoxTopRidgeCenterOffset As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxTopRidgeB As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningAdvanced As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents TableLayoutPanel21 As TableLayoutPanel
    Friend WithEvents TextBoxOpeningDistFromStartByPick As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningDistFromStartByPick As CheckBox
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents TextBoxOpeningDistFromStart As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningDistFromStartManual As CheckBox
    Friend WithEvents LabelOpeningDistFromStart As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxOpeningDistFromStartFix As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents GroupBoxFramingConfiguration As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel27 As TableLayoutPanel
    Friend WithEvents TableLayoutPanelFramePitchRight As TableLayoutPanel
    Friend WithEvents ButtonFramePickPitchBottomLeft As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents CheckBoxFrameOrientationByPickPitchBottomLeft As CheckBox
    Friend WithEvents TextBoxFramePitchBottomLeft As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelFramePitchBottom As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxFramingJustification As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel34 As TableLayoutPanel
    Friend WithEvents RadioButtonJustJackStudsCenter As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonJustJackStudsVertical As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents TableLayoutPanel33 As TableLayoutPanel
    Friend WithEvents RadioButtonJustVerticalStudsCenter As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonJustVerticalStudsSide As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents TableLayoutPanel32 As TableLayoutPanel
    Friend WithEvents RadioButtonJustGableStudsCenter As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonJustGableStudsSide As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelJustVerticalStuds As Tallenex.Mui.Forms.MuiLabel
End Class
End Namespace
