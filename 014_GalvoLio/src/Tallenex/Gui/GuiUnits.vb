Namespace Tallenex.Gui

    ''' <summary>
    ''' Only Length and NumberInt get their own handling below; every other member, SlopeAngle
    ''' included, is treated as an angle in radians or degrees.
    ''' </summary>
    Friend Enum MyUnitType
        Length = 0
        NumberInt
        SlopeAngle
        Angle
    End Enum

    ''' <summary>
    ''' Undefined stands for the current GuiUnits.UnitSystem.
    ''' </summary>
    Friend Enum MyUnitSystem
        ''' <summary>
        ''' Undefined is the first member and so the default value; Resolve swaps it for the shared
        ''' UnitSystem.
        ''' </summary>
        Undefined
        Metric
        Imperial
    End Enum

    ''' <summary>
    ''' System units are Revit's (feet, radians); user units are what the forms show: millimetres
    ''' (metric) or inches (imperial) for lengths, degrees for angles.
    ''' </summary>
    Friend Class GuiUnits

        ''' <summary>
        ''' Exact factors: 304.8 mm and 12 in per foot, 25.4 mm per inch.
        ''' </summary>
        Private Const m_MillimetresPerFoot As Double = 304.8
        Private Const m_InchesPerFoot As Double = 12.0
        Private Const m_MillimetresPerInch As Double = 25.4

        ''' <summary>
        ''' The unit system of the active document.
        ''' </summary>
        Public Shared Property UnitSystem As MyUnitSystem = MyUnitSystem.Metric

        Private Shared Function Resolve(ByVal unitSystem As MyUnitSystem) As MyUnitSystem
            ' Only Undefined is replaced; Metric and Imperial pass through unchanged.
            If unitSystem = MyUnitSystem.Undefined Then Return GuiUnits.UnitSystem
            Return unitSystem
        End Function

        Public Shared Function ValueByUnitSystem(ByVal metric As Double, ByVal imperial As Double, Optional unitSystem As MyUnitSystem = MyUnitSystem.Undefined) As Double
            ' Any resolved system other than Imperial yields the metric value.
            If Resolve(unitSystem) = MyUnitSystem.Imperial Then Return imperial
            Return metric
        End Function

        ''' <summary>
        ''' The number of decimals a value of this type is shown with.
        ''' </summary>
        Public Shared Function RoundLength(Optional unitType As MyUnitType = MyUnitType.Length, Optional unitSystem As MyUnitSystem = MyUnitSystem.Undefined) As Integer
            Select Case unitType
                Case MyUnitType.Length
                    ' Lengths show whole millimetres in metric (0 decimals) and inches to 2
                    ' decimals in imperial.
                    Return CInt(ValueByUnitSystem(0, 2, unitSystem))
                Case MyUnitType.NumberInt
                    Return 0
                Case Else
                    ' Angles and slope angles both show 2 decimals.
                    Return 2
            End Select
        End Function

        Public Shared Function SystemUnitsToUserUnits(ByVal value As Double, ByVal unitType As MyUnitType, ByVal unitSystem As MyUnitSystem) As Double
            Select Case unitType
                Case MyUnitType.Length
                    ' Feet become millimetres or inches. Example: 0.5 ft gives 152.4 in metric and
                    ' 6 in imperial.
                    Return value * ValueByUnitSystem(m_MillimetresPerFoot, m_InchesPerFoot, unitSystem)
                Case MyUnitType.NumberInt
                    Return value
                Case Else
                    ' Slope angles are converted like any angle, from radians to degrees.
                    Return RadiansToDegrees(value)
            End Select
        End Function

        Public Shared Function UserUnitsToSystemUnits(ByVal value As Double, ByVal unitType As MyUnitType, ByVal unitSystem As MyUnitSystem) As Double
            Select Case unitType
                Case MyUnitType.Length
                    ' Inverse of SystemUnitsToUserUnits: 152.4 mm / 304.8 = 0.5 ft.
                    Return value / ValueByUnitSystem(m_MillimetresPerFoot, m_InchesPerFoot, unitSystem)
                Case MyUnitType.NumberInt
                    Return value
                Case Else
                    Return DegreesToRadians(value)
            End Select
        End Function

        ''' <summary>
        ''' A user-unit value as text with the type's decimals and no digit grouping.
        ''' </summary>
        Public Shared Function Format(ByVal value As Double, ByVal unitType As MyUnitType, ByVal unitSystem As MyUnitSystem) As String
            ' Rounds first, then prints with the "F" specifier at the same number of decimals.
            ' That gives no group separators and uses the current culture's decimal mark.
            ' Math.Round rounds midpoints to even, so a metric length of 152.5 prints as "152".
            Return Math.Round(value, RoundLength(unitType, unitSystem)).ToString("F" & RoundLength(unitType, unitSystem))
        End Function

        Public Shared Function SystemUnitsToUserUnitsFormat(ByVal value As Double, ByVal unitType As MyUnitType, ByVal unitSystem As MyUnitSystem) As String
            Return Format(SystemUnitsToUserUnits(value, unitType, unitSystem), unitType, unitSystem)
        End Function

        Public Shared Function FeetToUserUnits(ByVal value As Double, Optional unitSystem As MyUnitSystem = MyUnitSystem.Undefined) As Double
            Return SystemUnitsToUserUnits(value, MyUnitType.Length, unitSystem)
        End Function

        Public Shared Function UserUnitsToFeet(ByVal value As Double, Optional unitSystem As MyUnitSystem = MyUnitSystem.Undefined) As Double
            Return UserUnitsToSystemUnits(value, MyUnitType.Length, unitSystem)
        End Function

        ''' <summary>
        ''' A length given in metric user units (millimetres) in the user units of the system.
        ''' </summary>
        Public Shared Function MillimetersToUserUnits(ByVal value As Double, Optional unitSystem As MyUnitSystem = MyUnitSystem.Undefined) As Double
            ' The value stays in millimetres for metric and becomes inches for imperial. Example:
            ' 254 mm gives 10 in.
            Return value / ValueByUnitSystem(1.0, m_MillimetresPerInch, unitSystem)
        End Function

        Public Shared Function DegreesToRadians(ByVal value As Double) As Double
            Return value * Math.PI / 180.0
        End Function

        Public Shared Function RadiansToDegrees(ByVal value As Double) As Double
            Return value * 180.0 / Math.PI
        End Function

    End Class

End Namespace
