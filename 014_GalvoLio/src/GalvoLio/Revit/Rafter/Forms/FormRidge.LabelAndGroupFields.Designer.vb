Imports Tallenex.Mui.Forms

Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormRidge
    Inherits MuiForm

    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents ButtonOK As MuiButton
    Friend WithEvents ButtonCancel As MuiButton
    Friend WithEvents LabelLeftRafter As MuiLabel
    Friend WithEvents LabelRightRafter As MuiLabel
    Friend WithEvents LabelRafterH As MuiLabel
    Friend WithEvents LabelRafterSlopeAngle As MuiLabel
    Friend WithEvents LabelRafterEndCut As MuiLabel
    Friend WithEvents GroupBoxRafterBeams As MuiGroupBox
    Friend WithEvents RadioButtonRafterReadOnly As MuiRadioButton
    Friend WithEvents LabelRafterHCut As MuiLabel
    Friend WithEvents GroupBoxEndHipValleyBeams As MuiGroupBox
    Friend WithEvents LabelEndHipValleyHCut As MuiLabel
    Friend WithEvents RadioButtonEndHipValleyReadOnly As MuiRadioButton
    Friend WithEvents LabelEndLeftHipValley As MuiLabel
    Friend WithEvents LabelEndRightHipValley As MuiLabel
    Friend WithEvents LabelEndHipValleyEndCut As MuiLabel
    Friend WithEvents LabelEndHipValleyH As MuiLabel
    Friend WithEvents LabelEndHipValleySlopeAngle As MuiLabel
    Friend WithEvents LabelEndHipValleyB As MuiLabel
    Friend WithEvents LabelRafterB As MuiLabel
    Friend WithEvents LabelRafterHCutCalculated As MuiLabel
    Friend WithEvents GroupBoxRidgeHorizontalPosition As MuiGroupBox
    Friend WithEvents RadioButtonOffseted As MuiRadioButton
    Friend WithEvents RadioButtonCentered As MuiRadioButton
    Friend WithEvents GroupBoxDimensions As MuiGroupBox
    Friend WithEvents LabelZDirectionOffset As MuiLabel
    Friend WithEvents LabelHCalculatedByRight As MuiLabel
    Friend WithEvents LabelHCalculatedByLeft As MuiLabel
    Friend WithEvents RadioButtonHCalculatedByRight As MuiRadioButton
    Friend WithEvents RadioButtonHCalculatedByLeft As MuiRadioButton
    Friend WithEvents LabelB As MuiLabel
    Friend WithEvents RadioButtonH As MuiRadioButton
    Friend WithEvents GroupBoxStartHipValleyBeams As MuiGroupBox
    Friend WithEvents LabelStartHipValleyB As MuiLabel
    Friend WithEvents LabelStartHipValleyHCut As MuiLabel
    Friend WithEvents RadioButtonStartHipValleyReadOnly As MuiRadioButton
    Friend WithEvents LabelStartLeftHipValley As MuiLabel
    Friend WithEvents LabelStartRightHipValley As MuiLabel
    Friend WithEvents LabelStartHipValleyEndCut As MuiLabel
    Friend WithEvents LabelStartHipValleyH As MuiLabel
    Friend WithEvents LabelStartHipValleySlopeAngle As MuiLabel
    Friend WithEvents RadioButtonStartHipValleyModify As MuiRadioButton
    Friend WithEvents RadioButtonRafterModify As MuiRadioButton
    Friend WithEvents RadioButtonEndHipValleyModify As MuiRadioButton
    Friend WithEvents GroupBoxPickRidge As MuiGroupBox
    Friend WithEvents LabelSourceRidgeDimensions As MuiLabel
    Friend WithEvents LabelSourceRidgeSelected As MuiLabel
    Friend WithEvents ButtonPickSourceRidge As MuiButton
    Friend WithEvents LabelSourceRidgeOffset As MuiLabel
    Private WithEvents GroupBoxRidgeVerticalPosition As MuiGroupBox
End Class
End Namespace
