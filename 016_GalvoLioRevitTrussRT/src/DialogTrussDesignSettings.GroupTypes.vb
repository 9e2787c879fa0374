' Sets up the truss design settings form from caller-supplied dictionaries and filters grouped
' truss family symbols. The constructor stores the config and also keeps a dictionary built from
' it by MyDictionary.Copy as m_tempConfig. LoadTrussGroupTypes picks the symbols for a group and
' regroups them by family. It then reports, for each type name, whether every family group
' contains that name.
Imports Autodesk.Revit.DB

Partial Public Class DialogTrussDesignSettings
	Inherits System.Windows.Forms.Form

	Private m_lastFamilyTypeSelectedIndex As Integer = 0
	Private m_lastType As String = ""
	Private m_lastGroup As String = ""
	Private m_disableSaveConfig As Boolean = True

	Public Sub New(oTrussTypesConfig As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Object))), oTrussTypesGrouped As Dictionary(Of String, Dictionary(Of String, FamilySymbol)))
		' This call is required by the designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.
		m_TrussTypesGrouped = oTrussTypesGrouped
		m_TrussTypesConfig = oTrussTypesConfig
		m_tempConfig = Tallenex.Revit.Libs.MyDictionary.Copy(m_TrussTypesConfig)
		GalvoLio.Utilities.FormUtils.TextRendering.Set(Me)
		GalvoLio.Utilities.FormUtils.AutoFocusControl.Bind(Me, Me.ButtonOK)

	End Sub

	Public Shared Function LoadTrussGroupTypes(trusstype As String, group As String, m_TrussTypesGrouped As Dictionary(Of String, Dictionary(Of String, FamilySymbol)), ByRef m_GroupTypesDatabase As Dictionary(Of String, ElementType)) As Dictionary(Of String, Boolean)

		Dim oTrussTypesAsSymbolGrouped As Dictionary(Of String, Dictionary(Of String, ElementType)) 'AKA FamilySymbolsGrouped
		oTrussTypesAsSymbolGrouped = Tallenex.Revit.Libs.MyTruss.TrussTypesToSymbols(m_TrussTypesGrouped)
		' select symbols.
		Dim oAvailableTypes As New Dictionary(Of String, ElementType)
		' With "All" and an empty trusstype, every group whose key lacks the "F_" prefix is taken;
		' a non-empty trusstype instead keeps groups whose key starts with it. A type name seen in
		' several groups ends up holding the last group's symbol.
		If group = "All" Then
			For Each kvp In oTrussTypesAsSymbolGrouped
				For Each kvp2 In kvp.Value
					If trusstype = "" Then
						If Not GalvoLio.Utilities.StringUtils.CompareByLeft(kvp.Key, "F_") Then
							oAvailableTypes(kvp2.Key) = kvp2.Value
						End If
					Else
						If GalvoLio.Utilities.StringUtils.CompareByLeft(kvp.Key, trusstype) Then oAvailableTypes(kvp2.Key) = kvp2.Value
					End If
				Next
			Next
		ElseIf group = "FLOOR" Then
			' FLOOR is the reverse of "All" for an empty trusstype: only groups whose key starts
			' with "F_" are kept.
			For Each kvp In oTrussTypesAsSymbolGrouped
				For Each kvp2 In kvp.Value
					If trusstype = "" Then
						If GalvoLio.Utilities.StringUtils.CompareByLeft(kvp.Key, "F_") Then
							oAvailableTypes(kvp2.Key) = kvp2.Value
						End If
					Else
						If GalvoLio.Utilities.StringUtils.CompareByLeft(kvp.Key, trusstype) Then oAvailableTypes(kvp2.Key) = kvp2.Value
					End If
				Next
			Next
		Else
			' Any other group name uses that group's dictionary directly; an unknown name leaves
			' the selection empty.
			If oTrussTypesAsSymbolGrouped.ContainsKey(group) Then oAvailableTypes = oTrussTypesAsSymbolGrouped(group)
		End If


		Dim TrussTypesGrouped2 = Tallenex.Revit.Libs.MyTruss.TrussTypesToSymbols(Tallenex.Revit.Libs.MyTruss.GetTypesGroupedByFamily(Tallenex.Revit.Libs.MyTruss.SymbolsToTrussTypes(oAvailableTypes)))

		Dim oFoundMarks = New Dictionary(Of String, Boolean)
		' The ByRef output is replaced on every call, and the first symbol met for a name is the
		' one kept.
		m_GroupTypesDatabase = New Dictionary(Of String, ElementType)
		For Each typeGroup In TrussTypesGrouped2
			For Each kvp In typeGroup.Value
				If Not m_GroupTypesDatabase.ContainsKey(kvp.Key) Then
					m_GroupTypesDatabase(kvp.Key) = kvp.Value
					oFoundMarks(kvp.Key) = True
				End If
			Next
		Next

		' A name is marked False if any family group lacks it. For example, groups A{x,y} and B{x}
		' give x True and y False.
		For Each kvp In m_GroupTypesDatabase
			For Each typeGroup In TrussTypesGrouped2
				If Not typeGroup.Value.ContainsKey(kvp.Key) Then
					oFoundMarks(kvp.Key) = False
				End If
			Next
		Next
		Return oFoundMarks
	End Function

	Private _changeAllowed As Boolean = True

End Class
