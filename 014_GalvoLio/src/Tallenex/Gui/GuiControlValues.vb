' Copies values between a configuration dictionary and a set of WinForms controls, in both
' directions. Each direction has two overloads: one takes an explicit key-to-control map, and the
' other derives each key from the control's name by stripping type words. SetControlValue and
' GetControlValue do the per-type conversion, so all overloads support the same control types and
' throw for any other. A GuiTextBox is stored as its system-unit Double, a text box as its Text,
' check boxes and radio buttons as Booleans, and combo boxes as their selected item.
Option Explicit On
Option Infer On

Imports System.Windows.Forms

Namespace Tallenex.Gui

	Friend Class GuiControlValues

		''' <summary>
		''' Only keys in the map are touched and extra config entries are ignored. A missing key
		''' shows an error box unless ignoreMissingValues is set.
		''' </summary>
		Public Shared Sub SetControlValues(
			ByVal config As System.Collections.Generic.Dictionary(Of String, Object),
			ByVal ConfigCorrelation As System.Collections.Generic.Dictionary(Of String, Control),
			Optional ByVal ignoreMissingValues As Boolean = False)
			Dim oKvp As System.Collections.Generic.KeyValuePair(Of String, Control)
			For Each oKvp In ConfigCorrelation
				If config.ContainsKey(oKvp.Key) = True Then
					SetControlValue(oKvp.Value, config.Item(oKvp.Key))
				Else
					If ignoreMissingValues = False Then
						GuiMessageBox.ShowError("SetControlValues missing config key '" & oKvp.Key & "' for '" & oKvp.Value.Name & "'.")
					End If
				End If
			Next
		End Sub
		Public Shared Sub SetControlValues(
			ByVal config As System.Collections.Generic.Dictionary(Of String, Object),
			ByVal ConfigCorrelation As System.Collections.Generic.List(Of Control),
			Optional ByVal ignoreMissingValues As Boolean = False,
			Optional ByVal markMissingValues As Boolean = False)
			Dim oControl As Control
			For Each oControl In ConfigCorrelation
				Dim strName As String = oControl.Name
				' GuiTextBox must be stripped before TextBox: 'GuiTextBoxWidth' becomes 'Width',
				' whereas the other order would leave 'GuiWidth'. Every occurrence is removed, not
				' just a prefix.
				strName = strName.Replace("GuiTextBox", "")
				strName = strName.Replace("TextBox", "")
				strName = strName.Replace("CheckBox", "")
				strName = strName.Replace("RadioButton", "")
				strName = strName.Replace("ComboBox", "")
				If config.ContainsKey(strName) = True Then
					SetControlValue(oControl, config.Item(strName))
					If oControl.ForeColor = System.Drawing.Color.Red Then
						oControl.ResetForeColor()
					End If
				Else
					If ignoreMissingValues = False Then
						GuiMessageBox.ShowError("SetControlValues missing config key '" & strName & "' for '" & oControl.Name & "'.")
					End If
					If markMissingValues = True Then
						' The red fore colour is reset when a later load finds the key.
						oControl.ForeColor = System.Drawing.Color.Red
					End If
				End If
			Next
		End Sub

		Public Shared Sub GetControlValues(
			ByRef config As System.Collections.Generic.Dictionary(Of String, Object),
			ByVal ConfigCorrelation As System.Collections.Generic.Dictionary(Of String, Control))
			Dim oKvp As System.Collections.Generic.KeyValuePair(Of String, Control)
			For Each oKvp In ConfigCorrelation
				' The Item setter adds missing keys and overwrites existing ones, so config must
				' already exist. Entries that have no matching control stay as they were.
				config.Item(oKvp.Key) = GetControlValue(oKvp.Value)
			Next
		End Sub
		Public Shared Sub GetControlValues(
			ByRef config As System.Collections.Generic.Dictionary(Of String, Object),
			ByVal ConfigCorrelation As System.Collections.Generic.List(Of Control))
			For Each oControl As Control In ConfigCorrelation
				Dim strName As String = oControl.Name
				strName = strName.Replace("GuiTextBox", "")
				strName = strName.Replace("TextBox", "")
				strName = strName.Replace("CheckBox", "")
				strName = strName.Replace("RadioButton", "")
				strName = strName.Replace("ComboBox", "")
				' Key derivation matches the list overload of SetControlValues, so a dictionary
				' written here loads back into the same controls.
				config.Item(strName) = GetControlValue(oControl)
			Next
		End Sub

		Private Shared Sub SetControlValue(ByVal ctrl As Control, ByVal value As Object)
			' GuiTextBox is tested before TextBox because it derives from it, and otherwise it
			' would get raw text instead of a unit-converted value. CDbl throws on a non-numeric
			' value.
			If TypeOf ctrl Is Tallenex.Gui.Forms.GuiTextBox Then
				DirectCast(ctrl, Tallenex.Gui.Forms.GuiTextBox).GuiValue = CDbl(value)
			ElseIf TypeOf ctrl Is System.Windows.Forms.TextBox Then
				DirectCast(ctrl, System.Windows.Forms.TextBox).Text = CStr(value)
			ElseIf TypeOf ctrl Is System.Windows.Forms.CheckBox Then
				Dim chkbox As System.Windows.Forms.CheckBox = DirectCast(ctrl, System.Windows.Forms.CheckBox)
				Dim Checked As Boolean = False
				' With Option Strict not enabled here, value is converted to String for parsing,
				' so a Boolean True stored by GetControlValue round-trips through 'True'. An
				' unparsable value leaves the box unchecked.
				System.Boolean.TryParse(value, Checked)
				chkbox.Checked = Checked
			ElseIf TypeOf ctrl Is System.Windows.Forms.RadioButton Then
				Dim rbtn As System.Windows.Forms.RadioButton = DirectCast(ctrl, System.Windows.Forms.RadioButton)
				Dim Checked As Boolean = False
				System.Boolean.TryParse(value, Checked)
				rbtn.Checked = Checked
			ElseIf TypeOf ctrl Is System.Windows.Forms.ComboBox Then
				Dim cbo As System.Windows.Forms.ComboBox = DirectCast(ctrl, System.Windows.Forms.ComboBox)
				' The stored object is assigned directly, matching what GetControlValue reads back
				' from SelectedItem.
				cbo.SelectedItem = value
			Else
				Throw New System.NotSupportedException("Type " & ctrl.GetType().ToString() & " not supported")
			End If
		End Sub
		Private Shared Function GetControlValue(ByVal ctrl As Control) As Object
			Dim value As Object = Nothing
			If TypeOf ctrl Is Tallenex.Gui.Forms.GuiTextBox Then
				' Returns system units, matching the CDbl assignment in SetControlValue.
				value = DirectCast(ctrl, Tallenex.Gui.Forms.GuiTextBox).GuiValue
			ElseIf TypeOf ctrl Is System.Windows.Forms.TextBox Then
				value = DirectCast(ctrl, System.Windows.Forms.TextBox).Text
			ElseIf TypeOf ctrl Is System.Windows.Forms.CheckBox Then
				value = DirectCast(ctrl, System.Windows.Forms.CheckBox).Checked
			ElseIf TypeOf ctrl Is System.Windows.Forms.RadioButton Then
				value = DirectCast(ctrl, System.Windows.Forms.RadioButton).Checked
			ElseIf TypeOf ctrl Is System.Windows.Forms.ComboBox Then
				value = DirectCast(ctrl, System.Windows.Forms.ComboBox).SelectedItem
			Else
				Throw New System.NotSupportedException("Type " & ctrl.GetType().ToString() & " not supported")
			End If
			Return value
		End Function

	End Class

End Namespace
