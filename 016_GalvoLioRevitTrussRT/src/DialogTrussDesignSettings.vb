' Holds the field side of a Windows Forms dialog for truss design settings. Dispose frees the
' designer's component container before the base form cleans up. The controls are declared
' WithEvents so that Handles clauses can bind their events. Alongside them are dictionaries keyed
' by strings over Revit family symbols and element types, the Revit Document, and a project
' settings object.
Imports Autodesk.Revit.DB

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DialogTrussDesignSettings
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if disposing the component container
        ' throws.
        Try
            ' The container is disposed only on explicit disposal, not from a finalizer call, and
            ' only when the designer has created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields let event handlers attach through Handles clauses, and reassigning a field
    ''' rewires those handlers to the new control.
    ''' </summary>
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents PictureBoxTrussType As PictureBox
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents TableLayoutPanelConfigureAndAttach As TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents CheckBoxCopeTrussesByParams As CheckBox
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents CheckBoxAttachTrussToRoofTopFaces As CheckBox
    Friend WithEvents ButtonConfigureTrussEndsAndOverHangs As Button
    Friend WithEvents CheckBoxSEP As CheckBox
    Friend WithEvents CheckBoxCantilivered As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cbGenTrussTypes As ComboBox
    Friend WithEvents ComboBoxCopeType As ComboBox
    Friend WithEvents ImageListBeams As ImageList
    Friend WithEvents TableLayoutPanelConfiguration As TableLayoutPanel
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents UcConfigureTrussEndsAndOverhang1 As UCConfigureTrussEndsAndOverhang

    Friend WithEvents GroupBoxTrussInsertUpdateOptions As GroupBox
    Friend WithEvents TableLayoutPanelTrussInsertUpdateOptions As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxMaxBchLength As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxMaxOverhangSearchDist As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents CheckBoxModifyTruss As CheckBox
    Friend WithEvents CheckBoxRecalculateBottomChord As CheckBox
    Friend WithEvents LabelHeelHeightRatio As Label
    Friend WithEvents TextBoxHeelRatio As TextBox
    Friend WithEvents GroupBoxFloorTrussBuilderSettings As GroupBox
    Friend WithEvents TableLayoutPanelFloorTrussSettings As TableLayoutPanel
    Friend WithEvents TextBoxMaxBchLengthFloor As Tallenex.Gui.Forms.GuiTextBox
    Friend WithEvents cbGenFloorTrussTypes As ComboBox
    Friend WithEvents LabelTrussTypeForFloor As Label
    Friend WithEvents LabelMaxDistBotChordFloor As Label

    ''' <summary>
    ''' Two-level lookup: an outer string key selects a group, and an inner string key selects a
    ''' FamilySymbol within it.
    ''' </summary>
    Private m_TrussTypesGrouped As Dictionary(Of String, Dictionary(Of String, FamilySymbol))
    ''' <summary>
    ''' Three levels of string keys ending in untyped Object values. It is Public, so code outside
    ''' the form can read or replace it.
    ''' </summary>
    Public m_TrussTypesConfig As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Object)))
    Private m_tempConfig As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Object)))
    Public m_Doc As Document

    ''' <summary>
    ''' Dim at class level makes both fields Private, and one statement gives both the same type,
    ''' Dictionary(Of String, ElementType).
    ''' </summary>
    Dim m_GroupTypesDatabase, m_GroupTypesDatabaseFloor As Dictionary(Of String, ElementType)


    Private m_project_specific_settings As GalvoLio.Truss.AssemblyTT.Roof.Persistance.ProjectSpecificSettings

    ''' <summary>
    ''' Shared, so every instance of the dialog sees the same value. It is typed Object, so reads
    ''' get a boxed Boolean that must be converted before use.
    ''' </summary>
    Public Shared TOP_FACE_NEW As Object = True

End Class
