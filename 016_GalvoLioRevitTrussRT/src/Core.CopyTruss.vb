Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports Tallenex.Revit.Libs

''' <summary>
''' Copying and changing trusses: a copy is a truss of the same type along the span line moved
''' square to the span, to the left of it for a positive distance, with the same parameters.
''' </summary>
Partial Friend Class Core

#Region "Actions"

    ''' <summary>
    ''' Moves, copies or arrays a picked truss (FormCopyTruss). Copies may take the next numbers and
    ''' the roof's values where they stand; a truss with a cut end may be lengthened or shortened
    ''' by the cut across each spacing.
    ''' </summary>
    Private Function CopyTruss() As Result
        If Not HasTrussTypes() Then Return Result.Failed
        Dim oTruss As FamilyInstance = CType(PickOne(AddressOf IsTruss, "Pick the truss to move or copy"), FamilyInstance)
        If oTruss Is Nothing Then Return Result.Cancelled

        ' The cut end is the end when it is cut, else the start.
        Dim bCutAtEnd As Boolean = CDbl(MyParameter.GetValue(oTruss, "CutEndAngle")) <> 0
        Dim sCutAngle As String = "CutStartAngle"
        If bCutAtEnd Then sCutAngle = "CutEndAngle"
        Dim dCutAngle As Double = CDbl(MyParameter.GetValue(oTruss, sCutAngle))
        Dim dicLastValues As New Dictionary(Of String, Object) From {
            {"ActionMove", False}, {"ActionCopy", True}, {"ActionArray", False}, {"ActionAutoArray", False}, {"DirectionLeft", True},
            {"DirectionRight", False}, {"Spacing", GuiUnits.SystemUnitsByUnitSystem(600, 24)}, {"Amount", 2.0}, {"IncrementNumber", True},
            {"UpdateFromRoof", True}, {"CheckEndCuts", False}, {"Lengthen", True}, {"Shorten", False}}
        Dim config As Dictionary(Of String, Object) = LoadLastValues("CopyTruss_", dicLastValues)
        Dim iSide As Integer = 1
        Dim iAutoAmount As Integer = AutoArray(oTruss, CDbl(config("Spacing")), iSide)
        config("_ActionAutoArray_Enabled") = iAutoAmount >= 2
        If iAutoAmount >= 2 Then
            config("DirectionLeft") = iSide > 0
            config("DirectionRight") = iSide < 0
            config("Amount") = CDbl(iAutoAmount)
        ElseIf CBool(config("ActionAutoArray")) Then
            config("ActionAutoArray") = False
            config("ActionArray") = True
        End If
        config("_UpdateFromRoof_Enabled") = RoofOver(m_doc, SpanLine(oTruss).Evaluate(0.5, True)) IsNot Nothing
        config("_CheckEndCuts_Enabled") = dCutAngle <> 0
        config("_Length") = SpanLine(oTruss).Length
        config("_MinLength") = CDbl(MyParameter.GetValue(oTruss.Symbol, "BEV"))
        config("_CutEndAngle") = dCutAngle

        If New FormCopyTruss(config).ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        SaveLastValues("CopyTruss_", config, dicLastValues.Keys)

        Dim dSpacing As Double = CDbl(config("Spacing"))
        Dim oOffset As XYZ = LeftOf(oTruss) * dSpacing
        If Not CBool(config("DirectionLeft")) Then oOffset = LeftOf(oTruss) * -dSpacing
        Dim dLengthen As Double = 0
        If CBool(config("CheckEndCuts")) AndAlso CBool(config("_CheckEndCuts_Enabled")) Then
            dLengthen = dSpacing * Math.Tan(dCutAngle)
            If Not CBool(config("Lengthen")) Then dLengthen = -dLengthen
        End If
        Dim lstPlaced As New List(Of FamilyInstance)
        If CBool(config("ActionMove")) Then
            oTruss.Location.Move(oOffset)
            lstPlaced.Add(oTruss)
        Else
            Dim iCount As Integer = 1
            If Not CBool(config("ActionCopy")) Then iCount = CInt(config("Amount")) - 1
            For i As Integer = 1 To iCount
                Dim iStep As Integer = 0
                If CBool(config("IncrementNumber")) Then iStep = i
                lstPlaced.Add(DuplicateTruss(oTruss, oOffset * i, iStep))
            Next
        End If
        For i As Integer = 1 To lstPlaced.Count
            If dLengthen <> 0 Then ChangeLength(lstPlaced(i - 1), bCutAtEnd, dLengthen * i)
            If CBool(config("UpdateFromRoof")) AndAlso CBool(config("_UpdateFromRoof_Enabled")) Then UpdateFromRoofOver(lstPlaced(i - 1))
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Fills the space between two picked parallel trusses with copies of the first at the spacing
    ''' (FormAutoCopyTrusses); the one space left shorter goes in the middle, at both ends or at the
    ''' end of the reference truss, which Retry asks to pick.
    ''' </summary>
    Private Function AutoCopyOnlyTwoTruss() As Result
        If Not HasTrussTypes() Then Return Result.Failed
        Dim oFirst As FamilyInstance = CType(PickOne(AddressOf IsTruss, "Pick the first truss"), FamilyInstance)
        If oFirst Is Nothing Then Return Result.Cancelled
        Dim oSecond As FamilyInstance = CType(PickOne(Function(e) IsTruss(e) AndAlso e.Id <> oFirst.Id, "Pick the second truss"), FamilyInstance)
        If oSecond Is Nothing Then Return Result.Cancelled
        Dim oAcross As XYZ = LeftOf(oFirst)
        If Math.Abs(oAcross.DotProduct(SpanLine(oSecond).Direction)) > 0.001 Then
            message = "The two trusses are not parallel."
            Return Result.Failed
        End If
        Dim dDistance As Double = (SpanLine(oSecond).Origin - SpanLine(oFirst).Origin).DotProduct(oAcross)
        If dDistance < 0 Then
            oAcross = -oAcross
            dDistance = -dDistance
        End If

        Dim dicLastValues As New Dictionary(Of String, Object) From {
            {"Spacing", GuiUnits.SystemUnitsByUnitSystem(600, 24)}, {"LessSpacingMiddle", True}, {"LessSpacingBothSides", False}, {"LessSpacingOneSide", False}}
        Dim config As Dictionary(Of String, Object) = LoadLastValues("AutoCopyTrusses_", dicLastValues)
        config("UpdateFromRoofCopyTrus") = True
        Dim oReference As FamilyInstance = oFirst
        Do
            Select Case New FormAutoCopyTrusses(config).ShowDialog()
                Case DialogResult.OK
                    Exit Do
                Case DialogResult.Retry
                    Dim oPicked As Element = PickOne(Function(e) e.Id = oFirst.Id OrElse e.Id = oSecond.Id, "Pick the truss on the side of the less spacing")
                    If oPicked IsNot Nothing Then oReference = CType(oPicked, FamilyInstance)
                    config("LessSpacingMiddle") = False
                    config("LessSpacingBothSides") = False
                    config("LessSpacingOneSide") = True
                Case Else
                    Return Result.Cancelled
            End Select
        Loop
        SaveLastValues("AutoCopyTrusses_", config, dicLastValues.Keys)

        Dim dSpacing As Double = CDbl(config("Spacing"))
        If dSpacing <= 0 Then
            message = "The spacing must be more than 0."
            Return Result.Failed
        End If
        Dim dFull As Double = Math.Floor(dDistance / dSpacing + 0.000001)
        Dim dRest As Double = dDistance - dFull * dSpacing
        Dim lstSpaces As New List(Of Double)
        For i As Integer = 1 To CInt(dFull)
            lstSpaces.Add(dSpacing)
        Next
        If dRest > 0.001 Then
            If CBool(config("LessSpacingBothSides")) Then
                lstSpaces.Insert(0, dRest / 2)
                lstSpaces.Add(dRest / 2)
            ElseIf CBool(config("LessSpacingOneSide")) Then
                If oReference Is oFirst Then
                    lstSpaces.Insert(0, dRest)
                Else
                    lstSpaces.Add(dRest)
                End If
            Else
                lstSpaces.Insert(CInt(Math.Ceiling(dFull / 2)), dRest)
            End If
        End If
        ' A copy stands after each space but the last, which ends at the second truss.
        Dim dOffset As Double = 0.0
        For i As Integer = 0 To lstSpaces.Count - 2
            dOffset += lstSpaces(i)
            Dim oCopy As FamilyInstance = DuplicateTruss(oFirst, oAcross * dOffset, 0)
            If CBool(config("UpdateFromRoofCopyTrus")) Then UpdateFromRoofOver(oCopy)
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Changes or duplicates a picked truss (DialogChangeTrussType): its new type, from the types of
    ''' its group or of the group of another picked truss, and its pitch, heel, butt cut, overhangs
    ''' and flags, on the truss itself, on it moved, or on copies of it.
    ''' </summary>
    Private Function ChangeTrussType(ByVal fromOtherTruss As Boolean) As Result
        If Not HasTrussTypes() Then Return Result.Failed
        Dim oTruss As FamilyInstance = CType(PickOne(AddressOf IsTruss, "Pick the truss to change"), FamilyInstance)
        If oTruss Is Nothing Then Return Result.Cancelled
        Dim oNewType As FamilySymbol = oTruss.Symbol
        If fromOtherTruss Then
            Dim oOther As FamilyInstance = CType(PickOne(Function(e) IsTruss(e) AndAlso e.Id <> oTruss.Id, "Pick the truss whose type to take"), FamilyInstance)
            If oOther Is Nothing Then Return Result.Cancelled
            oNewType = oOther.Symbol
        End If
        Dim sGroup As String = MyTrussTrussB.GetTypeGroup(oNewType.FamilyName)
        Dim dicTypes As New Dictionary(Of String, ElementType)
        For Each kvpFamily In TrussTypes(m_doc)
            If MyTrussTrussB.GetTypeGroup(kvpFamily.Key) <> sGroup Then Continue For
            For Each oType As FamilySymbol In kvpFamily.Value.Values
                dicTypes.Add(oType.FamilyName & ": " & oType.Name, oType)
            Next
        Next

        ' The dialog's values in user units; a value the truss has no parameter for is "" and is
        ' not applied.
        Dim dicParams As Dictionary(Of String, Object) = ReadParameters(oTruss)
        Dim dicLastValues As New Dictionary(Of String, Object) From {
            {"ActionNone", True}, {"ActionMove", False}, {"ActionCopy", False}, {"ActionArray", False}, {"ActionAutoArray", False},
            {"MoveCopyDistance", GuiUnits.Format(GuiUnits.ValueByUnitSystem(600, 24), MyUnitType.Length)}, {"ArrayNumber", "2"}, {"IncrementNumber", True}}
        Dim config As Dictionary(Of String, Object) = LoadLastValues("ChangeTrussType_", dicLastValues)
        config("Pitch") = ""
        If UserText(dicParams, "PitchLeft", MyUnitType.Angle) = UserText(dicParams, "PitchRight", MyUnitType.Angle) Then config("Pitch") = UserText(dicParams, "PitchLeft", MyUnitType.Angle)
        config("PitchBottom") = UserText(dicParams, "PitchBottom", MyUnitType.Angle)
        For Each sName As String In {"HeelHeight", "ButtCut", "OverhangStart", "OverhangEnd"}
            config(sName) = UserText(dicParams, sName, MyUnitType.Length)
        Next
        config("SetOverhang") = ""
        If dicParams.ContainsKey("OverhangStart") Then config("SetOverhang") = False
        For Each sName As String In {"Cantilever", "HeelCantilever", "FlatStart", "FlatEnd"}
            config(sName) = ""
            If dicParams.ContainsKey(sName) Then config(sName) = CInt(dicParams(sName)) <> 0
        Next
        Dim lstApplicable As New List(Of String)
        For Each kvp In config
            If kvp.Value.ToString() <> "" Then lstApplicable.Add(kvp.Key)
        Next
        Dim iSide As Integer = 1
        Dim dDistance As Double = Math.Abs(CDbl(config("MoveCopyDistance")))
        Dim iAutoAmount As Integer = AutoArray(oTruss, GuiUnits.UserUnitsToFeet(dDistance), iSide)
        Dim dicAutoArrayVars As New Dictionary(Of String, Object) From {
            {"enabled", iAutoAmount >= 2}, {"MoveCopyDistance", iSide * dDistance}, {"ArrayNumber", iAutoAmount - 1}}

        Dim dialog As New DialogChangeTrussType(oNewType, dicTypes, config, dicAutoArrayVars)
        If dialog.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        SaveLastValues("ChangeTrussType_", config, dicLastValues.Keys)

        Dim dicValues As New Dictionary(Of String, Object)
        For Each sName As String In {"HeelHeight", "ButtCut", "OverhangStart", "OverhangEnd"}
            ' The overhangs are applied only when they are set.
            If lstApplicable.Contains(sName) AndAlso (Not sName.StartsWith("Overhang") OrElse CBool(config("SetOverhang"))) Then
                dicValues(sName) = GuiUnits.UserUnitsToFeet(CDbl(config(sName)))
            End If
        Next
        If lstApplicable.Contains("Pitch") Then
            dicValues("PitchLeft") = GuiUnits.DegreesToRadians(CDbl(config("Pitch")))
            dicValues("PitchRight") = dicValues("PitchLeft")
        End If
        If lstApplicable.Contains("PitchBottom") Then dicValues("PitchBottom") = GuiUnits.DegreesToRadians(CDbl(config("PitchBottom")))
        For Each sName As String In {"Cantilever", "HeelCantilever", "FlatStart", "FlatEnd"}
            If lstApplicable.Contains(sName) Then dicValues(sName) = config(sName)
        Next

        Dim oOffset As XYZ = LeftOf(oTruss) * GuiUnits.UserUnitsToFeet(CDbl(config("MoveCopyDistance")))
        Dim lstChanged As New List(Of FamilyInstance)
        If CBool(config("ActionNone")) OrElse CBool(config("ActionMove")) Then
            If CBool(config("ActionMove")) Then oTruss.Location.Move(oOffset)
            lstChanged.Add(oTruss)
        Else
            Dim iCount As Integer = 1
            If Not CBool(config("ActionCopy")) Then iCount = CInt(config("ArrayNumber"))
            For i As Integer = 1 To iCount
                Dim iStep As Integer = 0
                If CBool(config("IncrementNumber")) Then iStep = i
                lstChanged.Add(DuplicateTruss(oTruss, oOffset * i, iStep))
            Next
        End If
        Dim oTrussType As FamilySymbol = CType(dialog.m_TrussType, FamilySymbol)
        If Not oTrussType.IsActive Then oTrussType.Activate()
        For Each oChanged As FamilyInstance In lstChanged
            oChanged.Symbol = oTrussType
            WriteParameters(oChanged, dicValues)
        Next
        Return Result.Succeeded
    End Function

#End Region

#Region "Helpers"

    Private Function HasTrussTypes() As Boolean
        If TrussTypes(m_doc).Count > 0 Then Return True
        message = "No truss types found in model. Please run 'Load Truss Types' command."
        Return False
    End Function

    ''' <summary>
    ''' The parameter's value as the dialogs show it in user units, "" when there is none.
    ''' </summary>
    Private Shared Function UserText(ByVal dicParams As Dictionary(Of String, Object), ByVal sName As String, ByVal unitType As MyUnitType) As String
        If Not dicParams.ContainsKey(sName) Then Return ""
        Return GuiUnits.SystemUnitsToUserUnitsFormat(CDbl(dicParams(sName)), unitType, MyUnitSystem.Project)
    End Function

    ''' <summary>
    ''' A dialog's values as last confirmed, each kept under its key with the prefix, else the
    ''' default.
    ''' </summary>
    Private Shared Function LoadLastValues(ByVal prefix As String, ByVal defaults As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Dim dicValues As New Dictionary(Of String, Object)
        For Each kvp In defaults
            dicValues(kvp.Key) = MyConfigReg.LoadLastValue(LastValuesKey, prefix & kvp.Key, kvp.Value)
        Next
        Return dicValues
    End Function

    Private Shared Sub SaveLastValues(ByVal prefix As String, ByVal config As Dictionary(Of String, Object), ByVal keys As IEnumerable(Of String))
        For Each sKey As String In keys
            MyConfigReg.SaveLastValue(LastValuesKey, prefix & sKey, config(sKey))
        Next
    End Sub

    ''' <summary>
    ''' The horizontal unit vector square to the truss's span, to its left.
    ''' </summary>
    Private Shared Function LeftOf(ByVal truss As FamilyInstance) As XYZ
        Dim e As XYZ = SpanLine(truss).Direction
        Return New XYZ(-e.Y, e.X, 0).Normalize()
    End Function

    ''' <summary>
    ''' A copy of the truss moved by the offset; a step other than 0 raises its number by that much.
    ''' </summary>
    Private Shared Function DuplicateTruss(ByVal truss As FamilyInstance, ByVal offset As XYZ, ByVal numberStep As Integer) As FamilyInstance
        Dim oLine As Line = SpanLine(truss)
        Dim dicValues As Dictionary(Of String, Object) = ReadParameters(truss)
        Dim oMark As Parameter = truss.get_Parameter(BuiltInParameter.ALL_MODEL_MARK)
        If numberStep <> 0 AndAlso oMark IsNot Nothing AndAlso oMark.AsString() IsNot Nothing Then
            Dim sMark As String = oMark.AsString()
            Dim oNumber As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(sMark, "\d+$")
            If oNumber.Success Then dicValues("Mark") = sMark.Substring(0, oNumber.Index) & (CLng(oNumber.Value) + numberStep).ToString()
        End If
        Return PlaceTruss(truss.Symbol, TryCast(truss.Document.GetElement(truss.LevelId), Level), oLine.GetEndPoint(0) + offset, oLine.GetEndPoint(1) + offset, dicValues)
    End Function

    ''' <summary>
    ''' Lengthens the truss at its end, or at its start, by the length given (shortens it when that
    ''' is negative).
    ''' </summary>
    Private Shared Sub ChangeLength(ByVal truss As FamilyInstance, ByVal atEnd As Boolean, ByVal length As Double)
        Dim oLine As Line = SpanLine(truss)
        Dim e As XYZ = oLine.Direction
        If atEnd Then
            CType(truss.Location, LocationCurve).Curve = Line.CreateBound(oLine.GetEndPoint(0), oLine.GetEndPoint(1) + e * length)
        Else
            CType(truss.Location, LocationCurve).Curve = Line.CreateBound(oLine.GetEndPoint(0) - e * length, oLine.GetEndPoint(1))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the truss from the roof over it, where there is one, as UpdateTrussFromRoof does.
    ''' </summary>
    Private Sub UpdateFromRoofOver(ByVal truss As FamilyInstance)
        Dim oLine As Line = SpanLine(truss)
        Dim oRoof As FootPrintRoof = RoofOver(m_doc, oLine.Evaluate(0.5, True))
        If oRoof Is Nothing Then Return
        Dim config As Dictionary(Of String, Object) = TrussConfig(truss)
        ReadRoofAtTruss(oRoof, oLine.GetEndPoint(0), oLine.GetEndPoint(1), config)
        Dim form As FormModifyTruss = ModifyTrussForm(config, TrussGroup(truss), truss.Symbol.Name, True)
        If form.ShowDialog() = DialogResult.OK Then ApplyTrussConfig(truss, form.m_config)
    End Sub

    ''' <summary>
    ''' The auto array of a truss: as many trusses at the spacing, the truss counted, as the
    ''' footprint of the roof over it holds on its wider side (side: 1 to the truss's left, -1 to
    ''' its right); 0 without a roof.
    ''' </summary>
    Private Shared Function AutoArray(ByVal truss As FamilyInstance, ByVal spacing As Double, ByRef side As Integer) As Integer
        Dim oMiddle As XYZ = SpanLine(truss).Evaluate(0.5, True)
        Dim oRoof As FootPrintRoof = RoofOver(truss.Document, oMiddle)
        If oRoof Is Nothing OrElse spacing <= 0 Then Return 0
        Dim dLeft As Double = FootprintReach(oRoof, oMiddle, LeftOf(truss))
        Dim dRight As Double = FootprintReach(oRoof, oMiddle, -LeftOf(truss))
        side = -1
        If dLeft >= dRight Then side = 1
        Return 1 + CInt(Math.Floor(Math.Max(dLeft, dRight) / spacing + 0.000001))
    End Function

    ''' <summary>
    ''' How far the roof's footprint reaches from the point along the direction, in plan.
    ''' </summary>
    Private Shared Function FootprintReach(ByVal roof As FootPrintRoof, ByVal point As XYZ, ByVal direction As XYZ) As Double
        Dim dReach As Double = Double.MaxValue
        For Each oLine As ModelLine In FootprintLines(roof)
            Dim a As XYZ = oLine.GeometryCurve.GetEndPoint(0) - point
            Dim s As XYZ = oLine.GeometryCurve.GetEndPoint(1) - oLine.GeometryCurve.GetEndPoint(0)
            Dim dAcross As Double = Cross(direction, s)
            If Math.Abs(dAcross) < 0.000000001 Then Continue For
            Dim t As Double = Cross(a, s) / dAcross
            Dim k As Double = Cross(a, direction) / dAcross
            If t > 0 AndAlso k >= 0 AndAlso k <= 1 Then dReach = Math.Min(dReach, t)
        Next
        If dReach = Double.MaxValue Then Return 0
        Return dReach
    End Function

    ''' <summary>
    ''' The plan cross product of two vectors.
    ''' </summary>
    Private Shared Function Cross(ByVal u As XYZ, ByVal v As XYZ) As Double
        Return u.X * v.Y - u.Y * v.X
    End Function

#End Region

End Class
