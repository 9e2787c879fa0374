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
    Private Function FrameTwoBeams(ByVal bySize As Boolean) As Result
        Dim dicBeamTypes As New Dictionary(Of String, FamilySymbol)
        For Each oSymbol As FamilySymbol In New FilteredElementCollector(m_doc).OfClass(GetType(FamilySymbol)).OfCategory(BuiltInCategory.OST_StructuralFraming)
            dicBeamTypes.Add(oSymbol.FamilyName & ": " & oSymbol.Name, oSymbol)
        Next
        If dicBeamTypes.Count = 0 Then
            message = "No structural framing types found in model."
            Return Result.Failed
        End If
        Dim oFirst As Element = PickOne(AddressOf IsStraightBeam, "Pick the first beam")
        If oFirst Is Nothing Then Return Result.Cancelled
        Dim oSecond As Element = PickOne(Function(e) IsStraightBeam(e) AndAlso e.Id <> oFirst.Id, "Pick the second beam")
        If oSecond Is Nothing Then Return Result.Cancelled

        Dim oBeamType As FamilySymbol
        Dim dSpacing, dOffset As Double
        Dim bCentred As Boolean
        Dim iNumber As Integer = 0
        Dim sMemberName As String = Nothing
        If bySize Then
            Dim dicLastValues As New Dictionary(Of String, Object) From {
                {"BeamB", GuiUnits.Format(GuiUnits.ValueByUnitSystem(45, 1.75), MyUnitType.Length)}, {"BeamH", GuiUnits.Format(GuiUnits.ValueByUnitSystem(195, 7.5), MyUnitType.Length)},
                {"Spacing", GuiUnits.Format(GuiUnits.ValueByUnitSystem(600, 24), MyUnitType.Length)}, {"Offset", "0"}}
            Dim config As Dictionary(Of String, Object) = LoadLastValues("FrameTwoBeamsBySize_", dicLastValues)
            If New DialogConfigFrameTwoBeams(config).ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
            SaveLastValues("FrameTwoBeamsBySize_", config, dicLastValues.Keys)
            oBeamType = FramingTypeBySize(CType(oFirst, FamilyInstance).Symbol, CStr(config("BeamB")), CStr(config("BeamH")))
            dSpacing = GuiUnits.UserUnitsToFeet(CDbl(config("Spacing")))
            dOffset = GuiUnits.UserUnitsToFeet(CDbl(config("Offset")))
        Else
            Dim lstNames As New List(Of String)(dicBeamTypes.Keys)
            lstNames.Sort()
            Dim dicLastValues As New Dictionary(Of String, Object) From {
                {"Spacing", GuiUnits.SystemUnitsByUnitSystem(600, 24)}, {"Offset", 0.0}, {"JustificationBeginning", True}, {"JustificationCenter", False}, {"Number", 0.0}}
            Dim config As Dictionary(Of String, Object) = LoadLastValues("FrameTwoBeams_", dicLastValues)
            Dim sLastTypeName As String = CStr(MyConfigReg.LoadLastValue(LastValuesKey, "Frame2BeamsLastTypeName", ""))
            config("BeamType") = lstNames(0)
            If lstNames.Contains(sLastTypeName) Then config("BeamType") = sLastTypeName
            If New Forms.FormFrameTwoBeams(config, lstNames).ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
            SaveLastValues("FrameTwoBeams_", config, dicLastValues.Keys)
            oBeamType = dicBeamTypes(CStr(config("BeamType")))
            dSpacing = CDbl(config("Spacing"))
            dOffset = CDbl(config("Offset"))
            bCentred = CBool(config("JustificationCenter"))
            iNumber = CInt(config("Number"))
            sMemberName = CStr(MyConfigReg.LoadLastValue(LastValuesKey, "Frame2BeamsFramingMember", ""))
        End If
        If dSpacing <= 0 Then
            message = "The spacing must be more than 0."
            Return Result.Failed
        End If

        ' Stations are measured along the first beam from its start; the shared length is where
        ' the second beam's ends, taken onto the first, overlap it.
        Dim oLineA As Line = CType(CType(oFirst.Location, LocationCurve).Curve, Line)
        Dim oLineB As Line = CType(CType(oSecond.Location, LocationCurve).Curve, Line)
        Dim dEnd0 As Double = (oLineB.GetEndPoint(0) - oLineA.Origin).DotProduct(oLineA.Direction)
        Dim dEnd1 As Double = (oLineB.GetEndPoint(1) - oLineA.Origin).DotProduct(oLineA.Direction)
        Dim dStartAt As Double = Math.Max(0, Math.Min(dEnd0, dEnd1))
        Dim dSharedLength As Double = Math.Min(oLineA.Length, Math.Max(dEnd0, dEnd1)) - dStartAt
        If dSharedLength <= 0 Then
            message = "The two beams share no length."
            Return Result.Failed
        End If
        Dim lstStations As New List(Of Double)
        If bCentred Then
            Dim iCount As Integer = iNumber
            If iNumber <= 0 Then iCount = CInt(Math.Floor(dSharedLength / dSpacing + 0.000001)) + 1
            For i As Integer = 0 To iCount - 1
                lstStations.Add(dStartAt + dSharedLength / 2 + (i - (iCount - 1) / 2) * dSpacing)
            Next
        Else
            Dim dStation As Double = dStartAt + dOffset
            While dStation <= dStartAt + dSharedLength + 0.000001 AndAlso (iNumber <= 0 OrElse lstStations.Count < iNumber)
                lstStations.Add(dStation)
                dStation += dSpacing
            End While
        End If

        If Not oBeamType.IsActive Then oBeamType.Activate()
        Dim oLevel As Level = TryCast(m_doc.GetElement(oFirst.LevelId), Level)
        For Each dStation As Double In lstStations
            If dStation < dStartAt - 0.000001 OrElse dStation > dStartAt + dSharedLength + 0.000001 Then Continue For
            Dim oStart As XYZ = oLineA.Origin + oLineA.Direction * dStation
            Dim oEnd As XYZ = oLineB.Origin + oLineB.Direction * (oStart - oLineB.Origin).DotProduct(oLineB.Direction)
            Dim oMember As FamilyInstance = m_doc.Create.NewFamilyInstance(Line.CreateBound(oStart, oEnd), oBeamType, oLevel, StructuralType.Beam)
            If sMemberName IsNot Nothing Then
                Dim oComments As Parameter = oMember.get_Parameter(BuiltInParameter.ALL_MODEL_INSTANCE_COMMENTS)
                If oComments IsNot Nothing Then oComments.Set(sMemberName)
            End If
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' A structural framing instance along a straight line.
    ''' </summary>
    Private Shared Function IsStraightBeam(ByVal oElement As Element) As Boolean
        If Not TypeOf oElement Is FamilyInstance OrElse oElement.Category Is Nothing Then Return False
        If oElement.Category.BuiltInCategory <> BuiltInCategory.OST_StructuralFraming Then Return False
        Dim oLocation As LocationCurve = TryCast(oElement.Location, LocationCurve)
        Return oLocation IsNot Nothing AndAlso TypeOf oLocation.Curve Is Line
    End Function

    ''' <summary>
    ''' The type of the beam type's family with the size given in user units, made as a copy of the
    ''' beam type named "b x h" when the family has none.
    ''' </summary>
    Private Shared Function FramingTypeBySize(ByVal beamType As FamilySymbol, ByVal b As String, ByVal h As String) As FamilySymbol
        Dim dWidth As Double = GuiUnits.UserUnitsToFeet(CDbl(b))
        Dim dDepth As Double = GuiUnits.UserUnitsToFeet(CDbl(h))
        For Each oId As ElementId In beamType.Family.GetFamilySymbolIds()
            Dim oSized As FamilySymbol = CType(beamType.Document.GetElement(oId), FamilySymbol)
            If HasLength(oSized, "b", dWidth) AndAlso HasLength(oSized, "h", dDepth) Then Return oSized
        Next
        Dim oMade As FamilySymbol = CType(beamType.Duplicate(b & "x" & h), FamilySymbol)
        WriteParameters(oMade, New Dictionary(Of String, Object) From {{"b", dWidth}, {"h", dDepth}})
        Return oMade
    End Function

    ''' <summary>
    ''' True when the type's length parameter holds the value (a type without it holds -1).
    ''' </summary>
    Private Shared Function HasLength(ByVal oSymbol As FamilySymbol, ByVal sName As String, ByVal dValue As Double) As Boolean
        Dim dLength As Double = -1
        Dim oParam As Parameter = oSymbol.LookupParameter(sName)
        If oParam IsNot Nothing Then dLength = oParam.AsDouble()
        Return Math.Abs(dLength - dValue) < 0.0001
    End Function

End Class
