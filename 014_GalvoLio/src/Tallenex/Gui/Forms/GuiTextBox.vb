' A WinForms text box for numeric entry that stores its value in system units but shows and
' validates it in the user's unit system through GuiUnits. GuiCheck does the main work, and
' property setters, creation, focus loss and changes to enabled, read-only or visible state all
' call it, so it reformats the text, recolours the background and reports validity. A value must
' lie inside a hard metric range and inside a narrower band built from per-system soft limits and
' the GuiMin/GuiMax bounds. GuiValue converts between the shown text and system units, and
' GuiValueChanged is raised when GuiValue is set and whenever the control loses focus.
Option Strict On
Option Explicit On
Option Infer On

Imports System.ComponentModel

Namespace Tallenex.Gui.Forms

	Friend Class GuiTextBox
		Inherits System.Windows.Forms.TextBox
		Implements GuiControlInterface

		''' <summary>
		''' Raised after GuiValue is assigned and on every focus loss, even if the text did not
		''' change, so handlers should not assume the value is new.
		''' </summary>
		Public Event GuiValueChanged(ByVal Sender As System.Windows.Forms.Control, ByVal e As System.EventArgs)
		''' <summary>
		''' Raised on focus loss after GuiCheck has already reformatted and recoloured the text.
		''' </summary>
		Public Event GuiLeave(ByVal Sender As System.Windows.Forms.Control, ByVal e As System.EventArgs)

		Private Const m_GuiUnitType_Default As MyUnitType = MyUnitType.Length
		Private Const m_GuiDifference_Default As Boolean = False

		''' <summary>
		''' GuiMin and GuiMax are in system units, and GuiCheck converts them to user units before
		''' comparing.
		''' </summary>
		Private Const m_GuiMin_Default As Double = -1000000.0#
		Private Const m_GuiMax_Default As Double = 1000000.0#

		''' <summary>
		''' Per-system soft limits are in the user units of that system. GuiCheck treats a value
		''' equal to its default as unset, so it only applies a soft limit that differs from these
		''' constants.
		''' </summary>
		Private Const m_GuiMetricMin_Default As Double = -1000000.0#
		Private Const m_GuiMetricMax_Default As Double = 1000000.0#
		Private Const m_GuiImperialMin_Default As Double = -1000000.0#
		Private Const m_GuiImperialMax_Default As Double = 1000000.0#

		''' <summary>
		''' Hard limits are always in metric user units and are checked whatever unit system is
		''' active.
		''' </summary>
		Private Const m_GuiHardMetricMin_Default As Double = -1000000.0#
		Private Const m_GuiHardMetricMax_Default As Double = 1000000.0#

		Private m_GuiUnitType As MyUnitType = m_GuiUnitType_Default
		Private m_GuiDifference As Boolean = m_GuiDifference_Default

		''' <summary>
		''' The plain colours apply to editable controls, and the Disabled variants apply to
		''' disabled or read-only ones.
		''' </summary>
		Private m_GuiHardColor As System.Drawing.Color = System.Drawing.Color.Red
		Private m_GuiHardColorDisabled As System.Drawing.Color = System.Drawing.Color.LightCoral
		Private m_GuiErrorColor As System.Drawing.Color = System.Drawing.Color.Red
		Private m_GuiErrorColorDisabled As System.Drawing.Color = System.Drawing.Color.LightCoral

		Private m_GuiMin As Double = m_GuiMin_Default
		Private m_GuiMax As Double = m_GuiMax_Default

		Private m_GuiMetricMin As Double = m_GuiMetricMin_Default
		Private m_GuiMetricMax As Double = m_GuiMetricMax_Default
		Private m_GuiImperialMin As Double = m_GuiImperialMin_Default
		Private m_GuiImperialMax As Double = m_GuiImperialMax_Default

		Private m_GuiHardMetricMin As Double = m_GuiHardMetricMin_Default
		Private m_GuiHardMetricMax As Double = m_GuiHardMetricMax_Default

		<DefaultValue(0)>
		Public Property GuiUnitType As MyUnitType
			Get
				Return Me.m_GuiUnitType
			End Get
			Set(ByVal Value As MyUnitType)
				Me.m_GuiUnitType = Value
				' Every unit, mode and limit setter revalidates at once, so the colour and
				' formatted text reflect the new settings immediately.
				Me.GuiCheck()
			End Set
		End Property

		<DefaultValue(m_GuiDifference_Default)>
		Public Property GuiDifference As Boolean
			Get
				Return Me.m_GuiDifference
			End Get
			Set(ByVal Value As Boolean)
				Me.m_GuiDifference = Value
				Me.GuiCheck()
			End Set
		End Property

		<DefaultValue(m_GuiMin_Default)>
		Public Property GuiMin As Double
			Get
				Return Me.m_GuiMin
			End Get
			Set(value As Double)
				Me.m_GuiMin = value
				Me.GuiCheck()
			End Set
		End Property

		<DefaultValue(m_GuiMax_Default)>
		Public Property GuiMax As Double
			Get
				Return Me.m_GuiMax
			End Get
			Set(value As Double)
				Me.m_GuiMax = value
				Me.GuiCheck()
			End Set
		End Property

		<DefaultValue(m_GuiMetricMin_Default)>
		Public Property GuiMetricMin As Double
			Get
				Return Me.m_GuiMetricMin
			End Get
			Set(ByVal Value As Double)
				Me.m_GuiMetricMin = Value
				Me.GuiCheck()
			End Set
		End Property

		<DefaultValue(m_GuiMetricMax_Default)>
		Public Property GuiMetricMax As Double
			Get
				Return Me.m_GuiMetricMax
			End Get
			Set(ByVal Value As Double)
				Me.m_GuiMetricMax = Value
				Me.GuiCheck()
			End Set
		End Property

		<DefaultValue(m_GuiImperialMin_Default)>
		Public Property GuiImperialMin As Double
			Get
				Return Me.m_GuiImperialMin
			End Get
			Set(ByVal Value As Double)
				Me.m_GuiImperialMin = Value
				Me.GuiCheck()
			End Set
		End Property

		<DefaultValue(m_GuiImperialMax_Default)>
		Public Property GuiImperialMax As Double
			Get
				Return Me.m_GuiImperialMax
			End Get
			Set(ByVal Value As Double)
				Me.m_GuiImperialMax = Value
				Me.GuiCheck()
			End Set
		End Property

		<DefaultValue(m_GuiHardMetricMin_Default)>
		Public Property GuiHardMetricMin As Double
			Get
				Return Me.m_GuiHardMetricMin
			End Get
			Set(ByVal Value As Double)
				Me.m_GuiHardMetricMin = Value
				Me.GuiCheck()
			End Set
		End Property

		<DefaultValue(m_GuiHardMetricMax_Default)>
		Public Property GuiHardMetricMax As Double
			Get
				Return Me.m_GuiHardMetricMax
			End Get
			Set(ByVal Value As Double)
				Me.m_GuiHardMetricMax = Value
				Me.GuiCheck()
			End Set
		End Property

		Public Property GuiValue As Double
			Get
				Dim nResult As Double = 0.0R
				Dim d As Double = 0.0R
				' Parses the text in the current culture without the separator normalisation that
				' GuiCheck does. A leading '+' from difference mode parses fine, and unparsable
				' text yields 0 rather than an error.
				If Double.TryParse(Me.Text, d) Then
					nResult = GuiUnits.UserUnitsToSystemUnits(d, Me.m_GuiUnitType, MyUnitSystem.Undefined)
				Else
					nResult = 0.0R
				End If
				Return nResult
			End Get
			Set(ByVal Value As Double)
				' Converts system units to user units and writes them with CStr, then GuiCheck
				' rewrites the text in the unit's display format before the change event fires.
				Me.Text = CStr(GuiUnits.SystemUnitsToUserUnits(Value, Me.m_GuiUnitType, MyUnitSystem.Undefined))
				Me.GuiCheck()
				RaiseEvent GuiValueChanged(Me, New System.EventArgs)
			End Set
		End Property

		Protected Overrides Sub OnCreateControl()
			Call MyBase.OnCreateControl()
			Me.GuiCheck()
		End Sub

		Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
			' Validation runs before the base Leave handlers, so subscribers see the formatted
			' text and the final colour.
			Me.GuiCheck()
			Call MyBase.OnLeave(e)
			RaiseEvent GuiLeave(Me, e)
			RaiseEvent GuiValueChanged(Me, e)
		End Sub

		Protected Overrides Sub OnReadOnlyChanged(ByVal e As System.EventArgs)
			Call MyBase.OnReadOnlyChanged(e)
			Me.GuiCheck()
		End Sub

		Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
			Call MyBase.OnEnabledChanged(e)
			Me.GuiCheck()
		End Sub

		Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
			Call MyBase.OnVisibleChanged(e)
			Me.GuiCheck()
		End Sub

		Public Sub GuiRefresh() Implements GuiControlInterface.GuiRefresh
			Me.GuiCheck()
		End Sub

		''' <summary>
		''' Returns False only when the control is visible and its value is non-numeric or out of
		''' range; hidden controls always pass but still get error colours. showError shows a
		''' message and returns focus to the box. ignoreSoftLimits keeps soft-limit colouring but
		''' stops it from failing the check. ignoreReadOnly lets read-only controls pass the limit
		''' checks.
		''' </summary>
		Public Function GuiCheck(
			Optional ByVal showError As Boolean = False,
			Optional ByVal ignoreSoftLimits As Boolean = False,
			Optional ByVal ignoreReadOnly As Boolean = False) As Boolean Implements GuiControlInterface.GuiCheck

			Dim bResult As Boolean

			'Replace "." & "," with local decimal separator
			Dim strValue As String = Me.Text
			' Both '.' and ',' are mapped to the culture's decimal separator, so '1.5' and '1,5'
			' both parse as one and a half in any locale.
			strValue = strValue.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
			strValue = strValue.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)

			'Check if form contains numeric value
			Dim dValueMyUnitTypeUserUnits As Double = 0.0R
			' Non-numeric text gets the error colour and is left untouched.
			If Double.TryParse(strValue, dValueMyUnitTypeUserUnits) = False Then
				'Appearance
				If Me.Enabled = True And Me.ReadOnly = False Then
					Me.BackColor = Me.m_GuiErrorColor
				Else
					Me.BackColor = Me.m_GuiErrorColorDisabled
				End If
				'Error
				If Me.Visible = True Then
					If showError Then
						Tallenex.Mui.MuiMessageBox.ShowError("MyGui_Error_CheckNumberNumericValue", "Enter numeric value.", Nothing, "Ac.Mui", False)
						Me.Focus()
					End If
					bResult = False
				Else
					bResult = True
				End If
			Else
				'Numeric value -> Prepare unit format
				strValue = GuiUnits.Format(dValueMyUnitTypeUserUnits, Me.m_GuiUnitType, MyUnitSystem.Undefined)
				' Difference mode prefixes non-negative values with '+', so 2.5 is shown as +2.5
				' while -2.5 is unchanged.
				If Me.m_GuiDifference = True Then
					If strValue.Length > 0 Then
						If CStr(strValue.Chars(0)) <> "-" Then
							strValue = "+" & strValue
						End If
					End If
				End If
				'Update control
				If Me.Text <> strValue Then
					' Text is assigned only when it differs, which avoids a needless reassignment
					' of an already formatted value.
					Me.Text = strValue
				End If
				'Perform value checks
				Dim bSoftLimitsError As Boolean = False

				'Hard limits check
				Dim dValueMetricTypeUserUnits As Double = GuiUnits.SystemUnitsToUserUnits(GuiUnits.UserUnitsToSystemUnits(dValueMyUnitTypeUserUnits, Me.m_GuiUnitType, MyUnitSystem.Undefined), Me.m_GuiUnitType, MyUnitSystem.Metric)
				' The value is converted from user units to system units and then to metric user
				' units, so it can be compared with the metric hard limits whatever unit system is
				' shown. A hard-limit breach sets the flag regardless of ignoreSoftLimits, despite
				' the flag's name.
				If (dValueMetricTypeUserUnits < Me.m_GuiHardMetricMin) Or (dValueMetricTypeUserUnits > Me.m_GuiHardMetricMax) Then
					'Appearance
					If Me.Enabled = True And Me.ReadOnly = False Then
						Me.BackColor = Me.m_GuiHardColor
					Else
						Me.BackColor = Me.m_GuiHardColorDisabled
					End If
					'Error
					bSoftLimitsError = True
				End If

				' The starting range is the hard range, converted from metric user units into the
				' current system's user units. Soft limits below replace these bounds when they
				' are set, and GuiMin/GuiMax then narrow whatever results.
				Dim dHardMin As Double = GuiUnits.UserUnitsToSystemUnits(Me.m_GuiHardMetricMin, Me.m_GuiUnitType, MyUnitSystem.Metric)
				Dim dHardMax As Double = GuiUnits.UserUnitsToSystemUnits(Me.m_GuiHardMetricMax, Me.m_GuiUnitType, MyUnitSystem.Metric)
				Dim dLimitMyUnitTypeUserUnitsMin As Double = GuiUnits.SystemUnitsToUserUnits(dHardMin, Me.m_GuiUnitType, MyUnitSystem.Undefined)
				Dim dLimitMyUnitTypeUserUnitsMax As Double = GuiUnits.SystemUnitsToUserUnits(dHardMax, Me.m_GuiUnitType, MyUnitSystem.Undefined)

				'Soft limits
				Select Case GuiUnits.UnitSystem
					' A soft limit replaces the bound whenever it differs from its default, even
					' if it lies outside the hard range. Under any other unit system the soft
					' limits are ignored.
					Case MyUnitSystem.Metric
						If (Me.m_GuiMetricMin > Tallenex.Gui.Forms.GuiTextBox.m_GuiMetricMin_Default) Then
							dLimitMyUnitTypeUserUnitsMin = Me.m_GuiMetricMin
						End If
						If (Me.m_GuiMetricMax < Tallenex.Gui.Forms.GuiTextBox.m_GuiMetricMax_Default) Then
							dLimitMyUnitTypeUserUnitsMax = Me.m_GuiMetricMax
						End If
					Case MyUnitSystem.Imperial
						If (Me.m_GuiImperialMin > Tallenex.Gui.Forms.GuiTextBox.m_GuiImperialMin_Default) Then
							dLimitMyUnitTypeUserUnitsMin = Me.m_GuiImperialMin
						End If
						If (Me.m_GuiImperialMax < Tallenex.Gui.Forms.GuiTextBox.m_GuiImperialMax_Default) Then
							dLimitMyUnitTypeUserUnitsMax = Me.m_GuiImperialMax
						End If
				End Select

				'Value limits
				Dim dCtrlLimitMyUnitTypeUserUnitsMin As Double = GuiUnits.SystemUnitsToUserUnits(Me.m_GuiMin, Me.m_GuiUnitType, MyUnitSystem.Undefined)
				Dim dCtrlLimitMyUnitTypeUserUnitsMax As Double = GuiUnits.SystemUnitsToUserUnits(Me.m_GuiMax, Me.m_GuiUnitType, MyUnitSystem.Undefined)
				' GuiMin/GuiMax only tighten the range. For example, if the hard range converts to
				' 0..500, GuiMetricMax is 200 and GuiMin converts to 10, then the accepted range
				' is 10..200 and a value of 250 fails.
				If (dCtrlLimitMyUnitTypeUserUnitsMin > dLimitMyUnitTypeUserUnitsMin) Then
					dLimitMyUnitTypeUserUnitsMin = dCtrlLimitMyUnitTypeUserUnitsMin
				End If
				If (dCtrlLimitMyUnitTypeUserUnitsMax < dLimitMyUnitTypeUserUnitsMax) Then
					dLimitMyUnitTypeUserUnitsMax = dCtrlLimitMyUnitTypeUserUnitsMax
				End If

				'Soft limits check
				If (dValueMyUnitTypeUserUnits < dLimitMyUnitTypeUserUnitsMin) Or (dValueMyUnitTypeUserUnits > dLimitMyUnitTypeUserUnitsMax) Then
					'Appearance
					If Me.Enabled = True And Me.ReadOnly = False Then
						' When both checks fail, this soft-limit colour overwrites the hard-limit
						' colour set above.
						Me.BackColor = Me.m_GuiErrorColor
					Else
						Me.BackColor = Me.m_GuiErrorColorDisabled
					End If
					'Error
					If ignoreSoftLimits = False Then
						bSoftLimitsError = True
					End If
				End If

				If bSoftLimitsError = True Then
					' With ignoreReadOnly set, read-only controls pass even with a flagged value,
					' and invisible controls always pass but keep the error colour.
					If (Me.Visible = True) And ((ignoreReadOnly = False) Or ((ignoreReadOnly = True) And (Me.ReadOnly = False))) Then
						If showError = True Then
							Dim strFormatMin As String = GuiUnits.Format(dLimitMyUnitTypeUserUnitsMin, Me.m_GuiUnitType, MyUnitSystem.Undefined)
							Dim strFormatMax As String = GuiUnits.Format(dLimitMyUnitTypeUserUnitsMax, Me.m_GuiUnitType, MyUnitSystem.Undefined)
							' The message shows the final merged range, not the individual hard or
							' soft limits.
							Tallenex.Mui.MuiMessageBox.ShowErrorFormatted("MyGui_Error_CheckNumberLimits", New String() {strFormatMin, strFormatMax}, "Value must be between {0} and {1}.", Nothing, "Ac.Mui", False)
							Me.Focus()
						End If
						bResult = False
					Else
						bResult = True
					End If
				Else
					'Default appearance
					If Me.Enabled = True And Me.ReadOnly = False Then
						' A valid value restores the standard window or disabled background, which
						' clears any earlier error colour.
						Me.BackColor = System.Drawing.SystemColors.Window
					Else
						Me.BackColor = System.Drawing.SystemColors.Control
					End If

					bResult = True
				End If
			End If

			Return bResult

		End Function

	End Class

End Namespace
