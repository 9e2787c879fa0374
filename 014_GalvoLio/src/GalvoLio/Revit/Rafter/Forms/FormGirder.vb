' Designer-side part of a Windows Form that declares its controls and a wide set of public fields.
' The controls are a radio button, a panel, a label and a beam-type combo box. The fields hold
' beam types, levels and measurements for walls, girders, corner beams and the rafter; they are
' public so that code outside this part of the class can set them and read them back, since
' nothing here computes them. The private Z-limit and distance-limit fields can be used only
' inside the class. Dispose releases the designer container before the base form.
Imports Autodesk.Revit.DB
Imports GalvoLio.ElementUtils.StorageClasses

Namespace GalvoLio.Revit.Rafter.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class FormGirder
    Inherits Tallenex.Mui.Forms.MuiForm

    'Riferimento richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class attach to these controls' events.
    ''' </summary>
    Friend WithEvents RadioButtonCutByHCut As Tallenex.Mui.Forms.MuiRadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents MuiLabel1 As Tallenex.Mui.Forms.MuiLabel
    Friend WithEvents ComboBoxBeamType As ComboBox

    Public beamTypes As List(Of FamilySymbolExt)

    Public CurrentBeamType As FamilySymbolExt

    Public control_data As Dictionary(Of String, Object)

    Public Pick As String

    ''' <summary>
    ''' The SortedDictionary keeps levels ordered by their Double key, so iteration returns the
    ''' lowest key first; adding a duplicate key throws.
    ''' </summary>
    Public m_LevelList As SortedDictionary(Of Double, Level)

    'Punto Z che diventa quota colmo
    Public m_RidgeZ As Double


    ''' <summary>
    ''' Each Defined flag records whether its related Doubles were set, because a Double starts at
    ''' 0, which could also be a real measurement.
    ''' </summary>
    Public m_WallDefined As Boolean
    Public m_WallWidth As Double
    Public m_WallZ As Double
    Public m_WallOrBeam As String 'Se è Muro o Trave

    Public m_SourceGirderDefined As Boolean
    Public m_SourceGirderB As Double
    Public m_SourceGirderH As Double
    Public m_SourceGirderZ As Double
    Public m_SourceGirderOffset As Double


    Public m_SourceGirderIntersect As Boolean
    Public m_SourceGirderIntersectionLeft As Boolean

    ''' <summary>
    ''' Both fields are declared in one statement and start at 0.
    ''' </summary>
    Public m_GirderBeamB, m_GirderBeamH As Double

    Public m_TopCutBySlope As Boolean
    Public m_RotateBySlope As Boolean
    Public m_GirderEndLeftConnected, m_GirderEndRightConnected As Boolean

    Public m_GirderBeamZ As Double
    Public m_GirderBeamZDefined As Boolean

    'TRAVE LEFT, il piu vicino al girder
    Public m_CornerBeamLeftBottomZ, m_CornerBeamLeftTopZ As Double
    Public m_CornerBeamLeftB, m_CornerBeamLeftH, m_CornerBeamLeftSBSAngle, m_CornerBeamLeftSlopeAngle As Double
    Public m_CornerBeamLeftType As String 'SEE, SBS
    Public m_CornerBeamLeftOtherSBSH, m_CornerBeamLeftOtherSBSSlopeAngle, m_CornerBeamLeftOtherSBSAngle As Double


    Public m_CornerBeamLeft_B_Start, m_CornerBeamLeft_B_Left_Start, m_CornerBeamLeft_B_Right_Start As Double
    Public m_CornerBeamLeft_B_End, m_CornerBeamLeft_B_Left_End, m_CornerBeamLeft_B_Right_End As Double
    Public m_CornerBeamLeft_Horizontal_Start_Cut_From_Top As Double


    'TRAVE RIGHT, il piu vicino al rafter
    Public m_CornerBeamRightBottomZ, m_CornerBeamRightTopZ As Double
    Public m_CornerBeamRightB, m_CornerBeamRightH, m_CornerBeamRightSBSAngle, m_CornerBeamRightSlopeAngle As Double
    Public m_CornerBeamRightType As String 'SEE, SBS
    Public m_CornerBeamRightOtherSBSH, m_CornerBeamRightOtherSBSSlopeAngle, m_CornerBeamRightOtherSBSAngle As Double


    Public m_CornerBeamRight_B_Start, m_CornerBeamRight_B_Left_Start, m_CornerBeamRight_B_Right_Start As Double
    Public m_CornerBeamRight_B_End, m_CornerBeamRight_B_Left_End, m_CornerBeamRight_B_Right_End As Double
    Public m_CornerBeamRight_Horizontal_Start_Cut_From_Top As Double

    'RAFTER CUT PROFILE CUT
    Public m_RafterB As Double
    Public m_RafterH As Double
    Public m_RafterSlopeAngle As Double
    Public m_RafterHCut As Double

    Public m_CornerBeamLeftHCut As Double
    Public m_CornerBeamRightHCut As Double

    ''' <summary>
    ''' Each Min/Max pair bounds one range.
    ''' </summary>
    Private m_LimitMinZ As Double
    Private m_LimitMaxZ As Double
    Private m_LimitsZDefined As Boolean
    Private m_LimitDistanceVertRidgeMin As Double
    Private m_LimitDistanceVertRidgeMax As Double
    Private m_LimitDistanceVertLevelMin As Double
    Private m_LimitDistanceVertLevelMax As Double
    Private m_LimitDistanceHorRidgeMin As Double
    Private m_LimitDistanceHorRidgeMax As Double
    Private m_LimitDistanceHorWallMin As Double
    Private m_LimitDistanceHorWallMax As Double

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' The container can be Nothing when no designer component needed it, and when
            ' disposing is False the managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
