Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports Autodesk.Revit.UI.Selection
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Gui
Imports Tallenex.Mui

Namespace GalvoLio.Revit.Rafter
Partial Friend Class Core

    ''' <summary>
    ''' One beam of the size chosen in FormFrameTwoBeams along each picked face of an opening in a roof or
    ''' floor: along the face's upper long edge, its top on that edge and its side on the face.
    ''' </summary>
    Private Sub FrameOpeningsByFace()
        Dim uiDoc = uiApp.ActiveUIDocument
        Dim doc = uiDoc.Document
        Dim beamTypes = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If

        Dim config As New Dictionary(Of String, Object) From {
            {"BeamB", 0.0}, {"BeamH", 0.0}, {"FrameOpeningLastUsedBeamSymbol", ""}}
        LoadLastValues(action, config)
        Using form As New FormFrameTwoBeams(config, twoBeamsConfig:=False) With {
            .beamTypes = beamTypes, .CurrentBeamType = beamTypes.Find(Function(t) t.ToString() = config("FrameOpeningLastUsedBeamSymbol"))}
            If form.ShowDialog() <> DialogResult.OK Then
                Result = Result.Cancelled
                Return
            End If
        End Using
        SaveLastValues(action, config)

        ' Only faces of roofs and floors are framed.
        Dim faces As New List(Of Reference)
        For Each oRef As Reference In uiDoc.Selection.PickObjects(ObjectType.Face, Mui.GetMuiText("Prompt_PickOpeningFaces"))
            If IsOfCategory(doc.GetElement(oRef), {BuiltInCategory.OST_Roofs, BuiltInCategory.OST_Floors}) Then faces.Add(oRef)
        Next
        If faces.Count = 0 Then
            Fail("Error_PickOpeningFaces")
            Return
        End If

        Using t As New Transaction(doc, action)
            t.Start()
            Dim symbol = beamTypes.Find(Function(x) x.ToString() = config("FrameOpeningLastUsedBeamSymbol")).Symbol
            Dim beamType = GetBeamType(symbol, config("BeamB"), config("BeamH"))
            For Each faceRef In faces
                Dim host = doc.GetElement(faceRef)
                Dim face = CType(host.GetGeometryObjectFromReference(faceRef), PlanarFace)
                Dim edges = face.EdgeLoops.get_Item(0).Select(Function(e) e.AsCurve()).ToList()
                Dim longest = edges.Max(Function(c) c.Length)
                Dim edge = edges.Where(Function(c) c.Length > longest - 0.001).OrderBy(Function(c) c.Evaluate(0.5, True).Z).Last()
                Dim beamLine = edge.CreateTransformed(Transform.CreateTranslation(-face.FaceNormal * config("BeamB") / 2))
                CreateBeam(doc, beamLine, beamType, TryCast(doc.GetElement(host.LevelId), Level), ZJustification.Top)
            Next
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' Beams between the two picked beams, laid out with the spacing, offset and justification of
    ''' FormFrameTwoBeams; each new beam lies between the two, from start to start and end to end.
    ''' </summary>
    Private Sub FrameTwoBeams()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim beamTypes = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If

        Dim framing = {BuiltInCategory.OST_StructuralFraming}
        Dim first = TryCast(PickElement(framing, Mui.GetMuiText("Prompt_PickFirstBeam")), FamilyInstance)
        Dim second = TryCast(PickElement(framing, Mui.GetMuiText("Prompt_PickSecondBeam")), FamilyInstance)
        Dim line1 = TryCast(TryCast(first?.Location, LocationCurve)?.Curve, Line)
        Dim line2 = TryCast(TryCast(second?.Location, LocationCurve)?.Curve, Line)
        If line1 Is Nothing OrElse line2 Is Nothing OrElse first.Id = second.Id Then
            Fail("Error_FrameTwoBeamsPickTwoBeams")
            Return
        End If
        ' The second beam runs the same way as the first.
        If line2.Direction.DotProduct(line1.Direction) < 0 Then line2 = line2.CreateReversed()
        Dim across = (line2.Evaluate(0.5, True) - line1.Evaluate(0.5, True))
        Dim distance = (across - line1.Direction * across.DotProduct(line1.Direction)).GetLength()

        Dim config As New Dictionary(Of String, Object) From {
            {"BeamB", 0.0}, {"BeamH", 0.0},
            {"Spacing", GuiUnits.UserUnitsToFeet(GuiUnits.ValueByUnitSystem(600, 24))},
            {"Offset", GuiUnits.UserUnitsToFeet(GuiUnits.ValueByUnitSystem(600, 24))},
            {"JustificationBeginning", True}, {"JustificationCenter", False}}
        LoadLastValues(action, config)
        Dim symbol As FamilySymbol
        Using form As New FormFrameTwoBeams(config) With {.beamTypes = beamTypes, .CurrentBeamType = FindBeamType(beamTypes, first.Symbol)}
            If form.ShowDialog() <> DialogResult.OK Then
                Result = Result.Cancelled
                Return
            End If
            symbol = CType(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt).Symbol
        End Using
        SaveLastValues(action, config)

        ' Distances from the first beam; none on either picked beam.
        Dim spacing As Double = config("Spacing")
        Dim positions As New List(Of Double)
        Dim position As Double = If(config("JustificationCenter"), (distance - Math.Floor(distance / spacing - 0.0001) * spacing) / 2, config("Offset"))
        While position < distance - 0.001
            If position > 0.001 Then positions.Add(position)
            position += spacing
        End While
        If positions.Count = 0 Then
            Fail("Error_FrameTwoBeamsNoBeamFits")
            Return
        End If

        Dim justification = first.get_Parameter(BuiltInParameter.Z_JUSTIFICATION)
        Using t As New Transaction(doc, action)
            t.Start()
            Dim beamType = GetBeamType(symbol, config("BeamB"), config("BeamH"))
            For Each p In positions
                Dim f = p / distance
                Dim beamLine = Line.CreateBound(line1.GetEndPoint(0) + (line2.GetEndPoint(0) - line1.GetEndPoint(0)) * f,
                                            line1.GetEndPoint(1) + (line2.GetEndPoint(1) - line1.GetEndPoint(1)) * f)
                CreateBeam(doc, beamLine, beamType, TryCast(doc.GetElement(first.LevelId), Level),
                           If(justification Is Nothing, ZJustification.Top, CType(justification.AsInteger(), ZJustification)))
            Next
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

End Class
End Namespace
