Namespace GalvoLio.Revit.Rafter.Forms
Partial Friend Class FormGirder
    Inherits Tallenex.Mui.Forms.MuiForm

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ImageListMeasures As ImageList
    Friend WithEvents PictureBoxMeasure As PictureBox
    Friend WithEvents TextBoxH As TextBox
    Friend WithEvents TextBoxB As TextBox
    Friend WithEvents TextBoxDistanceVertRidge As TextBox
    Friend WithEvents TextBoxDistanceVertLevel As TextBox
    Friend WithEvents ComboBoxLevels As ComboBox
    Friend WithEvents TextBoxDistanceHorRidge As TextBox
    Friend WithEvents TextBoxDistanceHorWallOrBeam As TextBox
    Friend WithEvents TextBoxRafterB As TextBox
    Friend WithEvents TextBoxRafterHCut As TextBox
    Friend WithEvents TextBoxRafterH As TextBox
    Friend WithEvents TextBoxRafterSlope As TextBox
    Friend WithEvents TextBoxLeftBeamB As TextBox
    Friend WithEvents TextBoxLeftBeamHCut As TextBox
    Friend WithEvents TextBoxLeftBeamH As TextBox
    Friend WithEvents TextBoxLeftBeamSlope As TextBox
    Friend WithEvents TextBoxRightBeamB As TextBox
    Friend WithEvents TextBoxRightBeamHCut As TextBox
    Friend WithEvents TextBoxRightBeamH As TextBox
    Friend WithEvents TextBoxRightBeamSlope As TextBox
    Friend WithEvents PictureBoxLockHCut As PictureBox
    Friend WithEvents PictureBoxLockH As PictureBox
    Friend WithEvents PictureBoxLockB As PictureBox
    Friend WithEvents PictureBoxLockPosition As PictureBox
    Friend WithEvents ButtonOK As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonCancel As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelVerticalDistance As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents RadioButtonDistanceVertRidge As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonDistanceVertLevel As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelRidgeElevation As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelHorizontalDistance As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents RadioButtonDistanceHorRidge As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonDistanceHorWallOrBeam As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelCalculatedLimits As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxRafterBeams As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioButtonRafterModify As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelRafterB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelRafterHCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents RadioButtonRafterReadOnly As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelRafterH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelRafterSlopeAngle As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxLeftBeam As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioButtonLeftBeamModify As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelLeftBeamB As Tallenex.Mui.Forms.MuiLabel
End Class
End Namespace
