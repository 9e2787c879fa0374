Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormRidge
    Inherits Tallenex.Mui.Forms.MuiForm

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TextBoxHLeft As TextBox
    Friend WithEvents TextBoxHRight As TextBox
    Friend WithEvents TextBoxSlopeLeft As TextBox
    Friend WithEvents TextBoxSlopeRight As TextBox
    Friend WithEvents TextBoxEndCutRight As TextBox
    Friend WithEvents TextBoxEndCutLeft As TextBox
    Friend WithEvents ImageListBeamTypeOffseted As ImageList
    Friend WithEvents TextBoxHCutRight As TextBox
    Friend WithEvents TextBoxHCutLeft As TextBox
    Friend WithEvents CheckBoxAdvancedCornerRafterBeams As CheckBox
    Friend WithEvents TextBoxHCutCRE As TextBox
    Friend WithEvents TextBoxHCutCLE As TextBox
    Friend WithEvents TextBoxSlopeCRE As TextBox
    Friend WithEvents TextBoxEndCutCRE As TextBox
    Friend WithEvents TextBoxHCLE As TextBox
    Friend WithEvents TextBoxEndCutCLE As TextBox
    Friend WithEvents TextBoxHCRE As TextBox
    Friend WithEvents TextBoxSlopeCLE As TextBox
    Friend WithEvents TextBoxBCLE As TextBox
    Friend WithEvents TextBoxBCRE As TextBox
    Friend WithEvents TextBoxBLeft As TextBox
    Friend WithEvents TextBoxBRight As TextBox
    Friend WithEvents TextBoxHCutCR As TextBox
    Friend WithEvents TextBoxHCutCL As TextBox
    Friend WithEvents ComboBoxBeamType As Tallenex.Gui.Forms.GuiComboImageBox
    Friend WithEvents TextBoxZDirectionOffset As TextBox
    Friend WithEvents TextBoxCalcHRight As TextBox
    Friend WithEvents TextBoxB As TextBox
    Friend WithEvents TextBoxH As TextBox
    Friend WithEvents TextBoxCalcHLeft As TextBox
    Friend WithEvents TextBoxBCLS As TextBox
    Friend WithEvents TextBoxBCRS As TextBox
    Friend WithEvents TextBoxHCutCRS As TextBox
    Friend WithEvents TextBoxHCutCLS As TextBox
    Friend WithEvents TextBoxSlopeCRS As TextBox
    Friend WithEvents TextBoxEndCutCRS As TextBox
    Friend WithEvents TextBoxHCLS As TextBox
    Friend WithEvents TextBoxEndCutCLS As TextBox
    Friend WithEvents TextBoxHCRS As TextBox
    Friend WithEvents TextBoxSlopeCLS As TextBox
    Friend WithEvents ImageListBeamTypeCentered As ImageList
    Friend WithEvents CheckBoxUpdateRoofRafterSystems As CheckBox
    Friend WithEvents PictureBoxZOffsetLock As PictureBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
End Class
End Namespace
