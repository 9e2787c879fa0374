Namespace GalvoLio.Revit.Rafter.Forms
Partial Class FormGirder
    Inherits Tallenex.Mui.Forms.MuiForm

    Friend WithEvents LabelLeftBeamCalcHCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents RadioButtonLeftBeamReadOnly As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelLeftBeamH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelLeftBeamSlopeAngle As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxRightBeam As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioButtonRightBeamModify As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelRightBeamB As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelRightBeamCalcHCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents RadioButtonRightBeamReadOnly As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents LabelRightBeamH As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelRightBeamSlopeAngle As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxGirderDimensions As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents GroupBoxGirderPosition As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioEndRightConnected As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioEndRightNotConnected As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents GroupBoxGirderLeftEnd As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents RadioEndLeftConnected As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioEndLeftNotConnected As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents GroupBoxGirderRightEnd As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents ButtonPickWallOrBeam As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents ButtonPickSourceGirder As Tallenex.Mui.Forms.MuiButton
    Friend WithEvents LabelWallOrBeamWidth As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents GroupBoxSourceGirder As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents LabelSourceGirderSelected As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents LabelSourceGirderDimensions As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents MuiGroupBoxWrapper1 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents MuiGroupBoxWrapper2 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents MuiGroupBoxWrapper3 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents MuiGroupBoxWrapper4 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper5 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper6 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents MuiGroupBoxWrapper8 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper7 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents GroupBoxGirderPlacement As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapper9 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents LabelRafterSeatCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxRafterSeatCut As TextBox
    Friend WithEvents LabelLeftBeamSeatCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxLeftBeamSeatCut As TextBox
    Friend WithEvents LabelRightBeamSeatCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxRightBeamSeatCut As TextBox
    Friend WithEvents RadioButtonRotateBySlope As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonTopCutBySlope As Tallenex.Mui.Forms.MuiRadioButton
End Class
End Namespace
