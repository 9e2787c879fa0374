' Declares the controls and working state of a designer-generated Revit form for framing an
' opening, as one part of a partial class. It holds labels, checkboxes and text boxes for studs,
' opening level and girder offsets, plus level, family and symbol lookups.
Imports Tallenex.Gui.Forms
Imports Tallenex.Mui.Forms
Imports Tallenex.Revit.WFlatMemberFramingOpening
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.ElementUtils.Constants.OptionalFunction
Imports GalvoLio.Geometry
Imports GalvoLio.Geometry.Constants



Namespace GalvoLio.Revit.Rafter.Forms

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Friend Class FormDormerFrame
        Inherits Tallenex.Mui.Forms.MuiForm

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' WithEvents lets handlers with Handles clauses bind to these controls, and assigning a
        ''' new control to a field moves those handlers to it.
        ''' </summary>
        Friend WithEvents LabelJustGableStuds As Tallenex.Mui.Forms.MuiLabel
        Friend WithEvents LabelJustJackStuds As Tallenex.Mui.Forms.MuiLabel
        Friend WithEvents CheckBoxRidgeStudExists As Tallenex.Mui.Forms.MuiCheckBox
        Friend WithEvents Panel11 As System.Windows.Forms.Panel
        Friend WithEvents LabelOpeningLevelByPick As System.Windows.Forms.Label
        Friend WithEvents LabelOpeningLevelFromLevel As System.Windows.Forms.Label
        Friend WithEvents TableLayoutPanelOpeningFromLevel As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanel37 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents TableLayoutPanelOpeningByPick As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents ButtonPurge As Tallenex.Mui.Forms.MuiButton
        Friend WithEvents LabelGirderOffset As Tallenex.Mui.Forms.MuiLabel
        Friend WithEvents Panel12 As System.Windows.Forms.Panel
        ''' <summary>
        ''' Each girder offset text box is declared next to a checkbox, one for the manual case and
        ''' one for each picked beam.
        ''' </summary>
        Friend WithEvents TextBoxFrameGirderOffset As Tallenex.Gui.Forms.GuiTextBox
        Friend WithEvents CheckBoxFrameGirderOffsetManual As System.Windows.Forms.CheckBox
        Friend WithEvents Panel13 As System.Windows.Forms.Panel
        Friend WithEvents TextBoxFrameGirderOffsetByPickBeam1 As Tallenex.Gui.Forms.GuiTextBox
        Friend WithEvents CheckBoxFrameGirderOffsetByPickBeam1 As System.Windows.Forms.CheckBox
        Friend WithEvents Panel14 As System.Windows.Forms.Panel
        Friend WithEvents TextBoxFrameGirderOffsetByPickBeam2 As Tallenex.Gui.Forms.GuiTextBox
        Friend WithEvents CheckBoxFrameGirderOffsetByPickBeam2 As System.Windows.Forms.CheckBox

        ''' <summary>
        ''' Values are stored as Object, so readers must cast each entry to its real type.
        ''' </summary>
        Public Config As Dictionary(Of String, Object)
        Public SourceSymbol As FamilySymbol
        Public Pick As String

        ''' <summary>
        ''' Levels are looked up by a string key rather than by element id.
        ''' </summary>
        Private m_levelList As Dictionary(Of String, Level)
        Private m_FamilyFrontDouble As Family
        Private m_FamilySideMono As Family
        Private m_FamilySideDouble As Family

        ''' <summary>
        ''' Two string keys in turn, outer then inner, select one FamilySymbol.
        ''' </summary>
        Private m_FrameTypes As Dictionary(Of String, Dictionary(Of String, FamilySymbol))

        ''' <summary>
        ''' Holds plain Control references, so any control type can be listed.
        ''' </summary>
        Private configCorrelation As List(Of System.Windows.Forms.Control)


    End Class
End Namespace
