Imports Tallenex.Mui.Forms

Namespace GalvoLio.Revit.Rafter.Forms
Partial Friend Class FormDormerFrame
    Inherits MuiForm

    Friend WithEvents TextBoxOpeningSillHeightFix As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxOpeningWidthFix As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxOpeningHeight As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TableLayoutPanel30 As TableLayoutPanel
    Friend WithEvents TextBoxOpeningWidthByPick As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningWidthByPick As CheckBox
    Friend WithEvents TableLayoutPanel29 As TableLayoutPanel
    Friend WithEvents TextBoxOpeningSillHeightByPick As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningSillHeightByPick As CheckBox
    Friend WithEvents TableLayoutPanel28 As TableLayoutPanel
    Friend WithEvents TextBoxOpeningHeadHeightByPick As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningHeadHeightByPick As CheckBox
    Friend WithEvents LabelOpeningFinalValue As MuiLabel
    Friend WithEvents ButtonLoad As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonSaveAs As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents TableLayoutPanel18 As TableLayoutPanel
    Friend WithEvents TextBoxOpeningWidth As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningWidthManual As CheckBox
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    Friend WithEvents TextBoxOpeningSillHeight As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningSillHeightManual As CheckBox
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TextBoxOpeningHeadHeight As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxOpeningHeadHeightManual As CheckBox
    Friend WithEvents LabelOpeningFrameLevel As MuiLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LabelOpeningByPick As MuiLabel
    Friend WithEvents TextBoxSetRidgeTopDist As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents TextBoxSetRidgeBottomDist As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxSetRidgeTop As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents CheckBoxSetRidgeBottom As Tallenex.Mui.Forms.MuiCheckBox
    Friend WithEvents LabelFramePitchTop As MuiLabel
    Friend WithEvents ButtonFramePickPitchTopRight As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonFramePickPitchBottomRight As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelFramePitchRightPitch As MuiLabel
    Friend WithEvents TableLayoutPanel31 As TableLayoutPanel
    Friend WithEvents LabelTopRafter As MuiLabel
    Friend WithEvents TextBoxTopRafterH As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelTopRafterH As MuiLabel
    Friend WithEvents TextBoxTopRafterB As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents LabelTopRafterB As MuiLabel
    Friend WithEvents TabControlMain As TabControl
    Friend WithEvents TabPagePosition As Tallenex.Mui.Forms.MuiTabPage
    Friend WithEvents TabPageOpening As Tallenex.Mui.Forms.MuiTabPage
    Friend WithEvents GroupBoxFramePosition As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents TabPageRidge As Tallenex.Mui.Forms.MuiTabPage
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel5 As Panel
End Class
End Namespace
