Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormDormerFrame
    Inherits Tallenex.Mui.Forms.MuiForm

    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents TabPageFramingConfiguration As Tallenex.Mui.Forms.MuiTabPage
    Friend WithEvents TabPageOpeningConfiguration As Tallenex.Mui.Forms.MuiTabPage
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents GroupBoxFramingType As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanelFramingTypeParams As TableLayoutPanel
    Friend WithEvents CheckBoxExtendStudsToRafters As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents CheckBoxCutStudsForRafters As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents CheckBoxMirrorRafterConnections As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents TableLayoutPanelFramingTypeImage As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents TextBoxFramingType As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelFramingType As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents PictureBoxFramingType As PictureBox
    Friend WithEvents ButtonFramingTypeLess As Button
    Friend WithEvents ButtonFramingTypeMore As Button
    Friend WithEvents GroupBoxFrameMembersConfiguration As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents LabelFrameMembersQuantity As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelBottomPlate As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelVerticalStudSpacing As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelFrameDepth As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelVerticalStud As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelTopPlate As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxVerticalStudSpacing As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxVerticalStudWidth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxTopPlateWidth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxBottomPlateWidth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelFrameMembersWidth As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelFrameMembersDepth As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxFrameDepth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxVerticalStudDepth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxTopPlateDepth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxBottomPlateDepth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxTopPlateQuantity As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxBottomPlateQuantity As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelVerticalStudQuantityAuto As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxOpeningConfiguration As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents GroupBoxLintelConfiguration As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents PictureBoxLintelPlateConfiguration As PictureBox
    Friend WithEvents MuiGroupBoxWrapper1 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents TextBoxSillPlateDepth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxSillPlateWidth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxLintelPlateQuantity As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelOpeningMembersQuantity As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelSillPlate As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelKingStud As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelTrimmingStud As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelJackStud As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelLintelPlate As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxKingStudWidth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelOpeningMembersWidth As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelOpeningMembersDepth As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelJackStudQuantityAuto As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxKingStudDepth As Tallenex.Gui.Forms.GuiTextBox
End Class
End Namespace
