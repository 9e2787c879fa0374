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
        Dim truss = CType(PickOne(AddressOf IsTruss, "Pick the truss to move or copy"), FamilyInstance)
        If truss Is Nothing Then Return Result.Cancelled

        Dim cutAtEnd = If(truss.LookupParameter("CutEndAngle")?.AsDouble(), 0) <> 0
        Dim cutAngle = If(truss.LookupParameter(If(cutAtEnd, "CutEndAngle", "CutStartAngle"))?.AsDouble(), 0)
        Dim lastValues As New Dictionary(Of String, Object) From {
            {"ActionMove", False}, {"ActionCopy", True}, {"ActionArray", False}, {"ActionAutoArray", False}, {"DirectionLeft", True},
            {"DirectionRight", False}, {"Spacing", GuiUnits.SystemUnitsByUnitSystem(600, 24)}, {"Amount", 2.0}, {"IncrementNumber", True},
            {"UpdateFromRoof", True}, {"CheckEndCuts", False}, {"Lengthen", True}, {"Shorten", False}}
        Dim config = LoadLastValues("CopyTruss_", lastValues)
        Dim side = 1
        Dim autoAmount = AutoArray(truss, CDbl(config("Spacing")), side)
        config("_ActionAutoArray_Enabled") = autoAmount >= 2
        If autoAmount >= 2 Then
            config("DirectionLeft") = side > 0
            config("DirectionRight") = side < 0
            config("Amount") = CDbl(autoAmount)
        ElseIf CBool(config("ActionAutoArray")) Then
            config("ActionAutoArray") = False
            config("ActionArray") = True
        End If
        config("_UpdateFromRoof_Enabled") = RoofOver(m_doc, SpanLine(truss).Evaluate(0.5, True)) IsNot Nothing
        config("_CheckEndCuts_Enabled") = cutAngle <> 0
        config("_Length") = SpanLine(truss).Length
        config("_MinLength") = If(truss.Symbol.LookupParameter("BEV")?.AsDouble(), 0)
        config("_CutEndAngle") = cutAngle

        If New FormCopyTruss(config).ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        SaveLastValues("CopyTruss_", config, lastValues.Keys)

        Dim spacing = CDbl(config("Spacing"))
        Dim offset = LeftOf(truss) * If(CBool(config("DirectionLeft")), spacing, -spacing)
        Dim lengthen = If(CBool(config("CheckEndCuts")) AndAlso CBool(config("_CheckEndCuts_Enabled")),
                          If(CBool(config("Lengthen")), 1, -1) * spacing * Math.Tan(cutAngle), 0)
        Dim placed As New List(Of FamilyInstance)
        If CBool(config("ActionMove")) Then
            truss.Location.Move(offset)
            placed.Add(truss)
        Else
            Dim count = If(CBool(config("ActionCopy")), 1, CInt(config("Amount")) - 1)
            For i = 1 To count
                placed.Add(DuplicateTruss(truss, offset * i, If(CBool(config("IncrementNumber")), i, 0)))
            Next
        End If
        For i = 1 To placed.Count
            If lengthen <> 0 Then ChangeLength(placed(i - 1), cutAtEnd, lengthen * i)
            If CBool(config("UpdateFromRoof")) AndAlso CBool(config("_UpdateFromRoof_Enabled")) Then UpdateFromRoofOver(placed(i - 1))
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
        Dim first = CType(PickOne(AddressOf IsTruss, "Pick the first truss"), FamilyInstance)
        If first Is Nothing Then Return Result.Cancelled
        Dim second = CType(PickOne(Function(e) IsTruss(e) AndAlso e.Id <> first.Id, "Pick the second truss"), FamilyInstance)
        If second Is Nothing Then Return Result.Cancelled
        Dim across = LeftOf(first)
        If Math.Abs(across.DotProduct(SpanLine(second).Direction)) > 0.001 Then
            message = "The two trusses are not parallel."
            Return Result.Failed
        End If
        Dim distance = (SpanLine(second).Origin - SpanLine(first).Origin).DotProduct(across)
        If distance < 0 Then
            across = -across
            distance = -distance
        End If

        Dim lastValues As New Dictionary(Of String, Object) From {
            {"Spacing", GuiUnits.SystemUnitsByUnitSystem(600, 24)}, {"LessSpacingMiddle", True}, {"LessSpacingBothSides", False}, {"LessSpacingOneSide", False}}
        Dim config = LoadLastValues("AutoCopyTrusses_", lastValues)
        config("UpdateFromRoofCopyTrus") = True
        Dim reference = first
        Do
            Select Case New FormAutoCopyTrusses(config).ShowDialog()
                Case DialogResult.OK
                    Exit Do
                Case DialogResult.Retry
                    Dim picked = PickOne(Function(e) e.Id = first.Id OrElse e.Id = second.Id, "Pick the truss on the side of the less spacing")
                    If picked IsNot Nothing Then reference = CType(picked, FamilyInstance)
                    config("LessSpacingMiddle") = False
                    config("LessSpacingBothSides") = False
                    config("LessSpacingOneSide") = True
                Case Else
                    Return Result.Cancelled
            End Select
        Loop
        SaveLastValues("AutoCopyTrusses_", config, lastValues.Keys)

        Dim spacing = CDbl(config("Spacing"))
        If spacing <= 0 Then
            message = "The spacing must be more than 0."
            Return Result.Failed
        End If
        Dim full = Math.Floor(distance / spacing + 0.000001)
        Dim rest = distance - full * spacing
        Dim spaces = Enumerable.Repeat(spacing, CInt(full)).ToList()
        If rest > 0.001 Then
            If CBool(config("LessSpacingBothSides")) Then
                spaces.Insert(0, rest / 2)
                spaces.Add(rest / 2)
            ElseIf CBool(config("LessSpacingOneSide")) Then
                spaces.Insert(If(reference Is first, 0, spaces.Count), rest)
            Else
                spaces.Insert(CInt(Math.Ceiling(full / 2)), rest)
            End If
        End If
        Dim offset = 0.0
        For Each gap In spaces.Take(spaces.Count - 1)
            offset += gap
            Dim copy = DuplicateTruss(first, across * offset, 0)
            If CBool(config("UpdateFromRoofCopyTrus")) Then UpdateFromRoofOver(copy)
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Changes or duplicates a picked truss (DialogChangeTrussType): its new type, from the types of
    ''' its group or of the group of another picked truss, and its pitch, heel, butt cut, overhangs
    ''' and flags, on the truss itself, on it moved, or on copies of it.
    ''' </summary>
    Private Function ChangeTrussType(fromOtherTruss As Boolean) As Result
        If Not HasTrussTypes() Then Return Result.Failed
        Dim truss = CType(PickOne(AddressOf IsTruss, "Pick the truss to change"), FamilyInstance)
        If truss Is Nothing Then Return Result.Cancelled
        Dim newType = truss.Symbol
        If fromOtherTruss Then
            Dim other = CType(PickOne(Function(e) IsTruss(e) AndAlso e.Id <> truss.Id, "Pick the truss whose type to take"), FamilyInstance)
            If other Is Nothing Then Return Result.Cancelled
            newType = other.Symbol
        End If
        Dim group = MyTrussTrussB.GetTypeGroup(newType.FamilyName)
        Dim types = TrussTypes(m_doc).Where(Function(f) MyTrussTrussB.GetTypeGroup(f.Key) = group).SelectMany(Function(f) f.Value.Values) _
            .ToDictionary(Function(t) t.FamilyName & ": " & t.Name, Function(t) CType(t, ElementType))

        Dim p = ReadParameters(truss)
        Dim length = Function(name As String) If(p.ContainsKey(name), GuiUnits.SystemUnitsToUserUnitsFormat(CDbl(p(name)), MyUnitType.Length, MyUnitSystem.Project), "")
        Dim angle = Function(name As String) If(p.ContainsKey(name), GuiUnits.SystemUnitsToUserUnitsFormat(CDbl(p(name)), MyUnitType.Angle, MyUnitSystem.Project), "")
        Dim flag = Function(name As String) If(p.ContainsKey(name), CObj(CInt(p(name)) <> 0), "")
        Dim lastValues As New Dictionary(Of String, Object) From {
            {"ActionNone", True}, {"ActionMove", False}, {"ActionCopy", False}, {"ActionArray", False}, {"ActionAutoArray", False},
            {"MoveCopyDistance", GuiUnits.Format(GuiUnits.ValueByUnitSystem(600, 24), MyUnitType.Length)}, {"ArrayNumber", "2"}, {"IncrementNumber", True}}
        Dim config = LoadLastValues("ChangeTrussType_", lastValues)
        config("Pitch") = If(angle("PitchLeft") = angle("PitchRight"), angle("PitchLeft"), "")
        config("PitchBottom") = angle("PitchBottom")
        For Each name In {"HeelHeight", "ButtCut", "OverhangStart", "OverhangEnd"}
            config(name) = length(name)
        Next
        config("SetOverhang") = If(p.ContainsKey("OverhangStart"), CObj(False), "")
        For Each name In {"Cantilever", "HeelCantilever", "FlatStart", "FlatEnd"}
            config(name) = flag(name)
        Next
        Dim applicable = config.Where(Function(kvp) kvp.Value.ToString() <> "").Select(Function(kvp) kvp.Key).ToList()
        Dim side = 1
        Dim distance = Math.Abs(CDbl(config("MoveCopyDistance")))
        Dim autoAmount = AutoArray(truss, GuiUnits.UserUnitsToFeet(distance), side)
        Dim autoArrayVars As New Dictionary(Of String, Object) From {
            {"enabled", autoAmount >= 2}, {"MoveCopyDistance", side * distance}, {"ArrayNumber", autoAmount - 1}}

        Dim dialog As New DialogChangeTrussType(newType, types, config, autoArrayVars)
        If dialog.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        SaveLastValues("ChangeTrussType_", config, lastValues.Keys)

        Dim values As New Dictionary(Of String, Object)
        For Each name In {"HeelHeight", "ButtCut", "OverhangStart", "OverhangEnd"}
            If applicable.Contains(name) AndAlso (Not name.StartsWith("Overhang") OrElse CBool(config("SetOverhang"))) Then values(name) = GuiUnits.UserUnitsToFeet(CDbl(config(name)))
        Next
        If applicable.Contains("Pitch") Then
            values("PitchLeft") = GuiUnits.DegreesToRadians(CDbl(config("Pitch")))
            values("PitchRight") = values("PitchLeft")
        End If
        If applicable.Contains("PitchBottom") Then values("PitchBottom") = GuiUnits.DegreesToRadians(CDbl(config("PitchBottom")))
        For Each name In {"Cantilever", "HeelCantilever", "FlatStart", "FlatEnd"}
            If applicable.Contains(name) Then values(name) = config(name)
        Next

        Dim offset = LeftOf(truss) * GuiUnits.UserUnitsToFeet(CDbl(config("MoveCopyDistance")))
        Dim changed As New List(Of FamilyInstance)
        If CBool(config("ActionNone")) OrElse CBool(config("ActionMove")) Then
            If CBool(config("ActionMove")) Then truss.Location.Move(offset)
            changed.Add(truss)
        Else
            Dim count = If(CBool(config("ActionCopy")), 1, CInt(config("ArrayNumber")))
            For i = 1 To count
                changed.Add(DuplicateTruss(truss, offset * i, If(CBool(config("IncrementNumber")), i, 0)))
            Next
        End If
        Dim trussType = CType(dialog.m_TrussType, FamilySymbol)
        If Not trussType.IsActive Then trussType.Activate()
        For Each changedTruss In changed
            changedTruss.Symbol = trussType
            WriteParameters(changedTruss, values)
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
    ''' A dialog's values as last confirmed, each kept under its key with the prefix, else the
    ''' default.
    ''' </summary>
    Private Shared Function LoadLastValues(prefix As String, defaults As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Return defaults.ToDictionary(Function(kvp) kvp.Key, Function(kvp) MyConfigReg.LoadLastValue(LastValuesKey, prefix & kvp.Key, kvp.Value))
    End Function

    Private Shared Sub SaveLastValues(prefix As String, config As Dictionary(Of String, Object), keys As IEnumerable(Of String))
        For Each key In keys
            MyConfigReg.SaveLastValue(LastValuesKey, prefix & key, config(key))
        Next
    End Sub

    ''' <summary>
    ''' The horizontal unit vector square to the truss's span, to its left.
    ''' </summary>
    Private Shared Function LeftOf(truss As FamilyInstance) As XYZ
        Dim e = SpanLine(truss).Direction
        Return New XYZ(-e.Y, e.X, 0).Normalize()
    End Function

    ''' <summary>
    ''' A copy of the truss moved by the offset; a step other than 0 raises its number by that much.
    ''' </summary>
    Private Shared Function DuplicateTruss(truss As FamilyInstance, offset As XYZ, numberStep As Integer) As FamilyInstance
        Dim line = SpanLine(truss)
        Dim values = ReadParameters(truss)
        Dim mark = truss.get_Parameter(BuiltInParameter.ALL_MODEL_MARK)?.AsString()
        If numberStep <> 0 AndAlso mark IsNot Nothing Then
            Dim number = Text.RegularExpressions.Regex.Match(mark, "\d+$")
            If number.Success Then values("Mark") = mark.Substring(0, number.Index) & (CLng(number.Value) + numberStep).ToString()
        End If
        Return PlaceTruss(truss.Symbol, TryCast(truss.Document.GetElement(truss.LevelId), Level), line.GetEndPoint(0) + offset, line.GetEndPoint(1) + offset, values)
    End Function

    ''' <summary>
    ''' Lengthens the truss at its end, or at its start, by the length given (shortens it when that
    ''' is negative).
    ''' </summary>
    Private Shared Sub ChangeLength(truss As FamilyInstance, atEnd As Boolean, length As Double)
        Dim line = SpanLine(truss)
        Dim e = line.Direction
        CType(truss.Location, LocationCurve).Curve = If(atEnd, Line.CreateBound(line.GetEndPoint(0), line.GetEndPoint(1) + e * length),
                                                        Line.CreateBound(line.GetEndPoint(0) - e * length, line.GetEndPoint(1)))
    End Sub

    ''' <summary>
    ''' Rebuilds the truss from the roof over it, where there is one, as UpdateTrussFromRoof does.
    ''' </summary>
    Private Sub UpdateFromRoofOver(truss As FamilyInstance)
        Dim line = SpanLine(truss)
        Dim roof = RoofOver(m_doc, line.Evaluate(0.5, True))
        If roof Is Nothing Then Return
        Dim config = TrussConfig(truss)
        ReadRoofAtTruss(roof, line.GetEndPoint(0), line.GetEndPoint(1), config)
        Dim form = ModifyTrussForm(config, TrussGroup(truss), truss.Symbol.Name, True)
        If form.ShowDialog() = DialogResult.OK Then ApplyTrussConfig(truss, form.m_config)
    End Sub

    ''' <summary>
    ''' The auto array of a truss: as many trusses at the spacing, the truss counted, as the
    ''' footprint of the roof over it holds on its wider side (side: 1 to the truss's left, -1 to
    ''' its right); 0 without a roof.
    ''' </summary>
    Private Shared Function AutoArray(truss As FamilyInstance, spacing As Double, ByRef side As Integer) As Integer
        Dim middle = SpanLine(truss).Evaluate(0.5, True)
        Dim roof = RoofOver(truss.Document, middle)
        If roof Is Nothing OrElse spacing <= 0 Then Return 0
        Dim left = FootprintReach(roof, middle, LeftOf(truss))
        Dim right = FootprintReach(roof, middle, -LeftOf(truss))
        side = If(left >= right, 1, -1)
        Return 1 + CInt(Math.Floor(Math.Max(left, right) / spacing + 0.000001))
    End Function

    ''' <summary>
    ''' How far the roof's footprint reaches from the point along the direction, in plan.
    ''' </summary>
    Private Shared Function FootprintReach(roof As FootPrintRoof, point As XYZ, direction As XYZ) As Double
        Dim cross = Function(u As XYZ, v As XYZ) u.X * v.Y - u.Y * v.X
        Dim reach = Double.MaxValue
        For Each line In FootprintLines(roof)
            Dim a = line.GeometryCurve.GetEndPoint(0) - point
            Dim s = line.GeometryCurve.GetEndPoint(1) - line.GeometryCurve.GetEndPoint(0)
            Dim across = cross(direction, s)
            If Math.Abs(across) < 0.000000001 Then Continue For
            Dim t = cross(a, s) / across
            Dim k = cross(a, direction) / across
            If t > 0 AndAlso k >= 0 AndAlso k <= 1 Then reach = Math.Min(reach, t)
        Next
        Return If(reach = Double.MaxValue, 0, reach)
    End Function

#End Region

End Class
