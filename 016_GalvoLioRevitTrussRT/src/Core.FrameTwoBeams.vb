Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports Tallenex.Revit.Libs

Partial Friend Class Core

    ''' <summary>
    ''' Frames between two picked beams: members square to the first beam, from it to the second,
    ''' along the length the two share, at the spacing from the start offset or centred, a number
    ''' of them when one is given. Their type is chosen from the framing types and they take the
    ''' framing member name as their comments (Forms.FormFrameTwoBeams), or their type is the one
    ''' of the first beam's family with the size given, made when missing (DialogConfigFrameTwoBeams).
    ''' </summary>
    Private Function FrameTwoBeams(bySize As Boolean) As Result
        Dim beamTypes = New FilteredElementCollector(m_doc).OfClass(GetType(FamilySymbol)).OfCategory(BuiltInCategory.OST_StructuralFraming) _
            .Cast(Of FamilySymbol)().ToDictionary(Function(s) s.FamilyName & ": " & s.Name)
        If beamTypes.Count = 0 Then
            message = "No structural framing types found in model."
            Return Result.Failed
        End If
        Dim isBeam = Function(e As Element) TypeOf e Is FamilyInstance AndAlso e.Category?.BuiltInCategory = BuiltInCategory.OST_StructuralFraming _
                                            AndAlso TypeOf TryCast(e.Location, LocationCurve)?.Curve Is Line
        Dim first = PickOne(isBeam, "Pick the first beam")
        If first Is Nothing Then Return Result.Cancelled
        Dim second = PickOne(Function(e) isBeam(e) AndAlso e.Id <> first.Id, "Pick the second beam")
        If second Is Nothing Then Return Result.Cancelled

        Dim beamType As FamilySymbol
        Dim spacing, offset As Double
        Dim centred As Boolean
        Dim number = 0
        Dim memberName As String = Nothing
        If bySize Then
            Dim lastValues As New Dictionary(Of String, Object) From {
                {"BeamB", GuiUnits.Format(GuiUnits.ValueByUnitSystem(45, 1.75), MyUnitType.Length)}, {"BeamH", GuiUnits.Format(GuiUnits.ValueByUnitSystem(195, 7.5), MyUnitType.Length)},
                {"Spacing", GuiUnits.Format(GuiUnits.ValueByUnitSystem(600, 24), MyUnitType.Length)}, {"Offset", "0"}}
            Dim config = LoadLastValues("FrameTwoBeamsBySize_", lastValues)
            If New DialogConfigFrameTwoBeams(config).ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
            SaveLastValues("FrameTwoBeamsBySize_", config, lastValues.Keys)
            beamType = FramingTypeBySize(CType(first, FamilyInstance).Symbol, CStr(config("BeamB")), CStr(config("BeamH")))
            spacing = GuiUnits.UserUnitsToFeet(CDbl(config("Spacing")))
            offset = GuiUnits.UserUnitsToFeet(CDbl(config("Offset")))
        Else
            Dim names = beamTypes.Keys.OrderBy(Function(n) n).ToList()
            Dim lastValues As New Dictionary(Of String, Object) From {
                {"Spacing", GuiUnits.SystemUnitsByUnitSystem(600, 24)}, {"Offset", 0.0}, {"JustificationBeginning", True}, {"JustificationCenter", False}, {"Number", 0.0}}
            Dim config = LoadLastValues("FrameTwoBeams_", lastValues)
            Dim lastTypeName = CStr(MyConfigReg.LoadLastValue(LastValuesKey, "Frame2BeamsLastTypeName", ""))
            config("BeamType") = If(names.Contains(lastTypeName), lastTypeName, names(0))
            If New Forms.FormFrameTwoBeams(config, names).ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
            SaveLastValues("FrameTwoBeams_", config, lastValues.Keys)
            beamType = beamTypes(CStr(config("BeamType")))
            spacing = CDbl(config("Spacing"))
            offset = CDbl(config("Offset"))
            centred = CBool(config("JustificationCenter"))
            number = CInt(config("Number"))
            memberName = CStr(MyConfigReg.LoadLastValue(LastValuesKey, "Frame2BeamsFramingMember", ""))
        End If
        If spacing <= 0 Then
            message = "The spacing must be more than 0."
            Return Result.Failed
        End If

        Dim a = CType(CType(first.Location, LocationCurve).Curve, Line)
        Dim b = CType(CType(second.Location, LocationCurve).Curve, Line)
        Dim ends = {b.GetEndPoint(0), b.GetEndPoint(1)}.Select(Function(p) (p - a.Origin).DotProduct(a.Direction)).ToList()
        Dim startAt = Math.Max(0, ends.Min())
        Dim sharedLength = Math.Min(a.Length, ends.Max()) - startAt
        If sharedLength <= 0 Then
            message = "The two beams share no length."
            Return Result.Failed
        End If
        Dim stations As New List(Of Double)
        If centred Then
            Dim count = If(number > 0, number, CInt(Math.Floor(sharedLength / spacing + 0.000001)) + 1)
            For i = 0 To count - 1
                stations.Add(startAt + sharedLength / 2 + (i - (count - 1) / 2) * spacing)
            Next
        Else
            Dim station = startAt + offset
            While station <= startAt + sharedLength + 0.000001 AndAlso (number <= 0 OrElse stations.Count < number)
                stations.Add(station)
                station += spacing
            End While
        End If

        If Not beamType.IsActive Then beamType.Activate()
        Dim level = TryCast(m_doc.GetElement(first.LevelId), Level)
        For Each station In stations.Where(Function(s) s >= startAt - 0.000001 AndAlso s <= startAt + sharedLength + 0.000001)
            Dim start = a.Origin + a.Direction * station
            Dim [end] = b.Origin + b.Direction * (start - b.Origin).DotProduct(b.Direction)
            Dim member = m_doc.Create.NewFamilyInstance(Line.CreateBound(start, [end]), beamType, level, StructuralType.Beam)
            If memberName IsNot Nothing Then member.get_Parameter(BuiltInParameter.ALL_MODEL_INSTANCE_COMMENTS)?.Set(memberName)
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' The type of the beam type's family with the size given in user units, made as a copy of the
    ''' beam type named "b x h" when the family has none.
    ''' </summary>
    Private Shared Function FramingTypeBySize(beamType As FamilySymbol, b As String, h As String) As FamilySymbol
        Dim width = GuiUnits.UserUnitsToFeet(CDbl(b))
        Dim depth = GuiUnits.UserUnitsToFeet(CDbl(h))
        Dim fits = Function(s As FamilySymbol, name As String, value As Double) Math.Abs(If(s.LookupParameter(name)?.AsDouble(), -1) - value) < 0.0001
        For Each id In beamType.Family.GetFamilySymbolIds()
            Dim sized = CType(beamType.Document.GetElement(id), FamilySymbol)
            If fits(sized, "b", width) AndAlso fits(sized, "h", depth) Then Return sized
        Next
        Dim made = CType(beamType.Duplicate(b & "x" & h), FamilySymbol)
        made.LookupParameter("b")?.Set(width)
        made.LookupParameter("h")?.Set(depth)
        Return made
    End Function

End Class
