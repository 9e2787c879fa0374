' Declares the controls and the public state of a Friend form derived from MuiForm, with no
' methods of its own. Controls sit in WithEvents fields, so any Handles clause bound to one
' follows whichever control is currently assigned. The other Public fields are plain data that
' keep the language defaults (False, 0, Nothing) until some code assigns them.
Imports Tallenex.Gui.Extensions
Imports Tallenex.Mui.Extensions
Imports GalvoLio.CommonControls.Classes
Imports GalvoLio.CommonControls.Forms
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.Repository

Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FormRidge
    Inherits Tallenex.Mui.Forms.MuiForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new control to one detaches its
    ''' Handles-bound handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents MuiGroupBoxWrapper4 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper6 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper1 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper3 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper5 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents MuiGroupBoxWrapper2 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents LabelTopExtensionLeft As Tallenex.Mui.Forms.MuiLabel
    ''' <summary>
    ''' Each TextBox exposes its value as a String, while the matching state fields below are
    ''' Double, so a conversion must sit between them.
    ''' </summary>
    Friend WithEvents TextBoxTopExtensionLeft As TextBox
    Friend WithEvents TextBoxTopExtensionRight As TextBox
    Friend WithEvents LabelTopExtensionRight As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents RadioButtonTopExtensionRight As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents RadioButtonTopExtensionLeft As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents LabelTopCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxTopCut As TextBox
    Friend WithEvents LabelRafterSeatCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxSeatCutLeft As TextBox
    Friend WithEvents TextBoxSeatCutRight As TextBox
    Friend WithEvents LabelStartHipValleySeatCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TextBoxSeatCutCRS As TextBox
    Friend WithEvents TextBoxSeatCutCLS As TextBox
    Friend WithEvents TextBoxSeatCutCRE As TextBox
    Friend WithEvents TextBoxSeatCutCLE As TextBox
    Friend WithEvents LabelEndHipValleySeatCut As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents GroupBoxZDirectionOffset As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapper9 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents GroupBoxTopExtension As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapper7 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents GroupBoxTopCut As Tallenex.Mui.Forms.MuiGroupBox
    Friend WithEvents MuiGroupBoxWrapper8 As Tallenex.Mui.Forms.MuiGroupBoxWrapper
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents LabelBeamType As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ComboBoxBeamTypeForInsert As ComboBox

    ''' <summary>
    ''' This list stays Nothing until assigned, so it must be set before anything enumerates it.
    ''' CurrentBeamType is a separate reference, not an index into this list.
    ''' </summary>
    Public beamTypes As List(Of FamilySymbolExt)
    Public CurrentBeamType As FamilySymbolExt

    ''' <summary>
    ''' Values are typed Object, so each read needs a cast that matches what was stored under that
    ''' key. Reading a missing key through the indexer throws KeyNotFoundException.
    ''' </summary>
    Public control_data As Dictionary(Of String, Object)
    ''' <summary>
    ''' On a form that has never been filled in, these read as False and 0: not top, not centered,
    ''' no extension, no cut and zero offset.
    ''' </summary>
    Public m_isTop As Boolean
    Public m_isCentered As Boolean
    Public m_isTopExtension As Boolean
    Public m_isTopCut As Boolean
    Public m_z_offset As Double
    Public m_z_offset_priority_mode As Boolean
    Public m_Ch_Top As Double

    ''' <summary>
    ''' Until assigned, the SourceRidge values beside this flag hold 0 or False, so on their own
    ''' they cannot tell a real zero from an unset one.
    ''' </summary>
    Public m_SourceRidgeDefined As Boolean
    Public m_SourceRidgeB As Double
    Public m_SourceRidgeH As Double

    ''' <summary>
    ''' These mirror m_isTop, m_isTopExtension, m_isTopCut, m_isCentered and m_z_offset one for one,
    ''' as a second copy under the SourceRidge prefix.
    ''' </summary>
    Public m_SourceRidgeIsTop As Boolean
    Public m_SourceRidgeIsTopExtension As Boolean
    Public m_SourceRidgeIsTopCut As Boolean
    Public m_SourceRidgeIsCentered As Boolean
    Public m_SourceRidgeZOffset As Double
    Public m_Center_Line_Offset As Double

    Public m_Update_Roof_Rafter_Systems As Boolean
    Public m_b As Double
    Public m_h As Double
    Public m_b_Left As Double
    Public m_h_Left As Double
    Public m_b_Right As Double
    Public m_h_Right As Double
    Public m_Slope_Left As Double
    Public m_Slope_Right As Double
    Public m_h_Cut_Left As Double
    Public m_h_Cut_Right As Double
    Public m_End_Cut_Left As Double
    Public m_End_Cut_Right As Double

    ''' <summary>
    ''' Each of the four blocks from here holds the same six members (b, h, Slope, Angle_To_Ho,
    ''' h_Cut and type) under the prefixes CLE, CRE, CLS and CRS. The seat-cut text boxes above use
    ''' the same suffixes.
    ''' </summary>
    Public m_CLE_b As Double
    Public m_CLE_h As Double
    Public m_CLE_Slope As Double
    Public m_CLE_Angle_To_Ho As Double
    Public m_CLE_h_Cut As Double
    ''' <summary>
    ''' This starts as Nothing, so calling a String method on it before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Public m_CLE_type As String

    Public m_CRE_h As Double
    Public m_CRE_b As Double
    Public m_CRE_Slope As Double
    Public m_CRE_Angle_To_Ho As Double
    Public m_CRE_h_Cut As Double
    Public m_CRE_type As String

    Public m_CLS_b As Double
    Public m_CLS_h As Double
    Public m_CLS_Slope As Double
    Public m_CLS_Angle_To_Ho As Double
    Public m_CLS_h_Cut As Double
    Public m_CLS_type As String

    Public m_CRS_b As Double
    Public m_CRS_h As Double
    Public m_CRS_Slope As Double
    Public m_CRS_Angle_To_Ho As Double
    Public m_CRS_h_Cut As Double
    Public m_CRS_type As String

    ''' <summary>
    ''' These angles reuse the LS, RS, LE and RE endings of the four blocks above, prefixed with T.
    ''' </summary>
    Public m_Angle_TLS As Double
    Public m_Angle_TRS As Double
    Public m_Angle_TLE As Double
    Public m_Angle_TRE As Double

End Class
End Namespace
