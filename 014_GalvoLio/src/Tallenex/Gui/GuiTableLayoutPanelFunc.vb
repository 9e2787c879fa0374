' Compacts a TableLayoutPanel by moving controls out of rows and columns that show nothing into a
' hidden container panel, sliding later visible rows and columns into the gaps, and then removing
' empty trailing rows and columns. A row or column counts as hidden when none of its cells holds a
' visible control, where a visible container needs at least one visible child. The cell holding
' the hidden container itself always counts as visible. Layout is suspended for the whole
' operation and performed once at the end.
Imports System.Windows.Forms

Namespace Tallenex.Gui

	Friend Class GuiTableLayoutPanelFunc

		Public Shared Sub MyTableTrim(ByVal oTable As TableLayoutPanel, ByVal oPanelHiddenContainer As System.Windows.Forms.Panel)

			oTable.SuspendLayout()

			Dim r As Integer
			' Loop bounds are fixed at entry. For example, with rows visible, hidden and visible,
			' row 1 is emptied into the hidden panel and row 2's controls move up. Row 2, now
			' empty, then reads as hidden, so each gap pulls up the next visible row in turn.
			For r = 0 To oTable.RowCount - 1
				If MyTableIsHiddenRow(oTable, r, oPanelHiddenContainer) = True Then
					MyTableClearRow(oTable, r, oPanelHiddenContainer)
					MyTableMoveControlsToRow(oTable, r, oPanelHiddenContainer)
				End If
			Next

			Dim c As Integer
			For c = 0 To oTable.ColumnCount - 1
				If MyTableIsHiddenColumn(oTable, c, oPanelHiddenContainer) = True Then
					MyTableClearColumn(oTable, c, oPanelHiddenContainer)
					MyTableMoveControlsToColumn(oTable, c, oPanelHiddenContainer)
				End If
			Next

			' Counting stops at the last visible row from the bottom; in the example above row 2
			' is removed, leaving RowCount 2.
			Dim iRowsRemove As Integer = 0
			For r = oTable.RowCount - 1 To 0 Step -1
				If MyTableIsHiddenRow(oTable, r, oPanelHiddenContainer) = False Then
					Exit For
				End If
				iRowsRemove += 1
			Next
			Dim iColsRemove As Integer = 0
			For c = oTable.ColumnCount - 1 To 0 Step -1
				If MyTableIsHiddenColumn(oTable, c, oPanelHiddenContainer) = False Then
					Exit For
				End If
				iColsRemove += 1
			Next
			oTable.RowCount -= iRowsRemove
			oTable.ColumnCount -= iColsRemove

			' ResumeLayout(False) skips an immediate layout pass, and PerformLayout then runs
			' exactly one.
			oTable.ResumeLayout(False)
			oTable.PerformLayout()

		End Sub
		''' <summary>
		''' Moves every control of the first non-hidden row after r into row r; if no such row
		''' exists, row r stays empty.
		''' </summary>
		Private Shared Sub MyTableMoveControlsToRow(ByVal oTable As TableLayoutPanel, ByVal r As Integer, ByVal oPanelHiddenContainer As System.Windows.Forms.Panel)
			Dim iRowSrc As Integer = -1
			Dim i As Integer
			For i = r + 1 To oTable.RowCount - 1
				If MyTableIsHiddenRow(oTable, i, oPanelHiddenContainer) = False Then
					iRowSrc = i
					Exit For
				End If
			Next
			If iRowSrc > -1 Then
				Dim c As Integer
				For c = 0 To oTable.ColumnCount
					Dim oControl As Control = oTable.GetControlFromPosition(c, iRowSrc)
					If oControl IsNot Nothing Then
						oTable.Controls.Remove(oControl)
						oTable.Controls.Add(oControl, c, r)
					End If
				Next
			End If
		End Sub
		Private Shared Sub MyTableMoveControlsToColumn(ByVal oTable As TableLayoutPanel, ByVal c As Integer, ByVal oPanelHiddenContainer As System.Windows.Forms.Panel)
			Dim iColSrc As Integer = -1
			Dim i As Integer
			For i = c + 1 To oTable.ColumnCount - 1
				If MyTableIsHiddenColumn(oTable, i, oPanelHiddenContainer) = False Then
					iColSrc = i
					Exit For
				End If
			Next
			If iColSrc > -1 Then
				Dim r As Integer
				For r = 0 To oTable.RowCount
					Dim oControl As Control = oTable.GetControlFromPosition(iColSrc, r)
					If oControl IsNot Nothing Then
						oTable.Controls.Remove(oControl)
						oTable.Controls.Add(oControl, c, r)
					End If
				Next
			End If
		End Sub
		''' <summary>
		''' Clearing reparents controls to the hidden panel rather than disposing them, so they
		''' remain available.
		''' </summary>
		Private Shared Sub MyTableClearRow(ByVal oTable As TableLayoutPanel, ByVal r As Integer, ByVal oPanelHiddenContainer As System.Windows.Forms.Panel)
			Dim c As Integer
			For c = 0 To oTable.ColumnCount
				Dim oControl As Control = oTable.GetControlFromPosition(c, r)
				If oControl IsNot Nothing Then
					oTable.Controls.Remove(oControl)
					oPanelHiddenContainer.Controls.Add(oControl)
				End If
			Next
		End Sub
		Private Shared Sub MyTableClearColumn(ByVal oTable As TableLayoutPanel, ByVal c As Integer, ByVal oPanelHiddenContainer As System.Windows.Forms.Panel)
			Dim r As Integer
			For r = 0 To oTable.RowCount
				Dim oControl As Control = oTable.GetControlFromPosition(c, r)
				If oControl IsNot Nothing Then
					oTable.Controls.Remove(oControl)
					oPanelHiddenContainer.Controls.Add(oControl)
				End If
			Next
		End Sub
		Private Shared Function MyTableIsHiddenRow(ByVal oTable As TableLayoutPanel, ByVal r As Integer, ByVal oPanelHiddenContainer As System.Windows.Forms.Panel) As Boolean
			Dim c As Integer
			For c = 0 To oTable.ColumnCount
				Dim oControl As Control = oTable.GetControlFromPosition(c, r)
				If oControl IsNot Nothing Then
					' The hidden panel is matched by name, so a row or column holding it is never
					' cleared or trimmed.
					If oControl.Name = oPanelHiddenContainer.Name Then
						Return False
					End If
					If oControl.Visible = True Then
						' A visible container with children counts only if some child is visible,
						' so a container whose children are all hidden reads as empty.
						If oControl.Controls.Count > 0 Then
							Dim oSubControl As Control
							For Each oSubControl In oControl.Controls
								If oSubControl.Visible = True Then
									Return False
								End If
							Next oSubControl
						Else
							Return False
						End If
					End If
				End If
			Next
			Return True
		End Function
		Private Shared Function MyTableIsHiddenColumn(ByVal oTable As TableLayoutPanel, ByVal c As Integer, ByVal oPanelHiddenContainer As System.Windows.Forms.Panel) As Boolean
			Dim r As Integer
			For r = 0 To oTable.RowCount
				Dim oControl As Control = oTable.GetControlFromPosition(c, r)
				If oControl IsNot Nothing Then
					If oControl.Name = oPanelHiddenContainer.Name Then
						Return False
					End If
					If oControl.Visible = True Then
						If oControl.Controls.Count > 0 Then
							Dim oSubControl As Control
							For Each oSubControl In oControl.Controls
								If oSubControl.Visible = True Then
									Return False
								End If
							Next oSubControl
						Else
							Return False
						End If
					End If
				End If
			Next
			Return True
		End Function

	End Class

End Namespace
