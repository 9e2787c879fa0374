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
        Dim uiDoc As UIDocument = uiApp.ActiveUIDocument
        Dim doc As Document = uiDoc.Document
        Dim beamTypes As List(Of FamilySymbolExt) = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If

        Dim config As New Dictionary(Of String, Object) From {
            {"BeamB", 0.0}, {"BeamH", 0.0}, {"FrameOpeningLastUsedBeamSymbol", ""}}
        LoadLastValues(action, config)
        Dim lastUsed As FamilySymbolExt = FindBeamTypeByName(beamTypes, config("FrameOpeningLastUsedBeamSymbol"))
        ' Only one beam is placed per face, so the two-beam layout settings of the form are
        ' switched off here.
        Using form As New FormFrameTwoBeams(config, twoBeamsConfig:=False) With {.beamTypes = beamTypes, .CurrentBeamType = lastUsed}
            If form.ShowDialog() <> DialogResult.OK Then
                Result = Result.Cancelled
                Return
            End If
        End Using
        SaveLastValues(action, config)

        ' Only faces of roofs and floors are framed.
        Dim faces As New List(Of Reference)
        ' Picked faces of other categories are dropped without notice; only an empty result stops
        ' the command.
        For Each oRef As Reference In uiDoc.Selection.PickObjects(ObjectType.Face, Mui.GetMuiText("Prompt_PickOpeningFaces"))
            If IsOfCategory(doc.GetElement(oRef), {BuiltInCategory.OST_Roofs, BuiltInCategory.OST_Floors}) Then faces.Add(oRef)
        Next
        If faces.Count = 0 Then
            Fail("Error_PickOpeningFaces")
            Return
        End If

        Using t As New Transaction(doc, action)
            t.Start()
            ' The beam type is looked up by the name config holds after the dialog, so whatever
            ' the form leaves there decides the type.
            Dim beamType As FamilySymbol = GetBeamType(FindBeamTypeByName(beamTypes, config("FrameOpeningLastUsedBeamSymbol")).Symbol, config("BeamB"), config("BeamH"))
            For Each faceRef As Reference In faces
                Dim host As Element = doc.GetElement(faceRef)
                ' The picked face must be planar for this cast to succeed.
                Dim face As PlanarFace = CType(host.GetGeometryObjectFromReference(faceRef), PlanarFace)
                Dim edges As New List(Of Curve)
                Dim longest As Double = Double.MinValue
                ' Only the first edge loop is read.
                For Each oEdge As Edge In face.EdgeLoops.get_Item(0)
                    edges.Add(oEdge.AsCurve())
                    longest = Math.Max(longest, oEdge.AsCurve().Length)
                Next
                ' The highest of the longest edges.
                Dim edge As Curve = Nothing
                ' The 0.001 ft tolerance lets edges equal in length within rounding tie, and the
                ' higher midpoint wins. A side face of a rectangular opening with edges 3, 1.5, 3
                ' and 1.5 ft keeps both 3 ft edges, and then the upper one. With `>=`, a later
                ' edge at the same height replaces an earlier one.
                For Each oCurve As Curve In edges
                    If oCurve.Length > longest - 0.001 AndAlso (edge Is Nothing OrElse oCurve.Evaluate(0.5, True).Z >= edge.Evaluate(0.5, True).Z) Then edge = oCurve
                Next
                ' The edge is shifted by half of BeamB against the face normal. For BeamB = 0.2 ft
                ' it moves 0.1 ft, so a beam centred on the line has one side on the face.
                Dim beamLine As Curve = edge.CreateTransformed(Transform.CreateTranslation(-face.FaceNormal * config("BeamB") / 2))
                ' Top justification puts the beam's top on the upper edge. If the host's level is
                ' not a Level, Nothing is passed.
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
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        Dim beamTypes As List(Of FamilySymbolExt) = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If

        Dim framing As BuiltInCategory() = {BuiltInCategory.OST_StructuralFraming}
        ' Both beams are picked before the dialog, so the distance between them is known when the
        ' positions are worked out.
        Dim first As FamilyInstance = TryCast(PickElement(framing, Mui.GetMuiText("Prompt_PickFirstBeam")), FamilyInstance)
        Dim second As FamilyInstance = TryCast(PickElement(framing, Mui.GetMuiText("Prompt_PickSecondBeam")), FamilyInstance)
        Dim line1 As Line = Nothing
        Dim line2 As Line = Nothing
        If first IsNot Nothing AndAlso TypeOf first.Location Is LocationCurve Then line1 = TryCast(CType(first.Location, LocationCurve).Curve, Line)
        If second IsNot Nothing AndAlso TypeOf second.Location Is LocationCurve Then line2 = TryCast(CType(second.Location, LocationCurve).Curve, Line)
        ' Beams without a straight location line are rejected, as is picking the same beam twice.
        If line1 Is Nothing OrElse line2 Is Nothing OrElse first.Id = second.Id Then
            Fail("Error_FrameTwoBeamsPickTwoBeams")
            Return
        End If
        ' The second beam runs the same way as the first.
        If line2.Direction.DotProduct(line1.Direction) < 0 Then line2 = line2.CreateReversed()
        ' Only the part of the midpoint offset square to the first beam counts. Midpoints (5,0,0)
        ' and (6,4,0) on a beam along X give across (1,4,0) and a distance of 4.
        Dim across As XYZ = (line2.Evaluate(0.5, True) - line1.Evaluate(0.5, True))
        Dim distance As Double = (across - line1.Direction * across.DotProduct(line1.Direction)).GetLength()

        ' These are defaults only; LoadLastValues replaces them with stored values, and the 600 or
        ' 24 is chosen by the unit system and converted to feet.
        Dim config As New Dictionary(Of String, Object) From {
            {"BeamB", 0.0}, {"BeamH", 0.0},
            {"Spacing", GuiUnits.UserUnitsToFeet(GuiUnits.ValueByUnitSystem(600, 24))},
            {"Offset", GuiUnits.UserUnitsToFeet(GuiUnits.ValueByUnitSystem(600, 24))},
            {"JustificationBeginning", True}, {"JustificationCenter", False}}
        LoadLastValues(action, config)
        Dim symbol As FamilySymbol
        ' The dialog starts on the first picked beam's type.
        Using form As New FormFrameTwoBeams(config) With {.beamTypes = beamTypes, .CurrentBeamType = FindBeamType(beamTypes, first.Symbol)}
            If form.ShowDialog() <> DialogResult.OK Then
                Result = Result.Cancelled
                Return
            End If
            ' The chosen type is read before the form is disposed.
            symbol = CType(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt).Symbol
        End Using
        SaveLastValues(action, config)

        ' Distances from the first beam; none on either picked beam.
        Dim spacing As Double = config("Spacing")
        Dim positions As New List(Of Double)
        Dim position As Double
        If config("JustificationCenter") Then
            ' Centring spreads the leftover equally at both ends. With distance 10 and spacing 3:
            ' floor(3.333 − 0.0001) = 3, (10 − 9) / 2 = 0.5, giving 0.5, 3.5, 6.5 and 9.5. The
            ' −0.0001 handles exact multiples: distance 9 gives floor(2.9999) = 2, start 1.5,
            ' giving 1.5, 4.5 and 7.5 rather than beams on both picked ones.
            position = (distance - Math.Floor(distance / spacing - 0.0001) * spacing) / 2
        Else
            position = config("Offset")
        End If
        ' Positions within 0.001 ft of either picked beam are skipped.
        While position < distance - 0.001
            If position > 0.001 Then positions.Add(position)
            position += spacing
        End While
        ' This happens, for example, when the offset is at least the distance between the beams.
        If positions.Count = 0 Then
            Fail("Error_FrameTwoBeamsNoBeamFits")
            Return
        End If

        ' The new beams take the first beam's z justification.
        Dim justification As ZJustification = ZJustification.Top
        ' Without a z justification parameter the new beams stay Top justified.
        If first.get_Parameter(BuiltInParameter.Z_JUSTIFICATION) IsNot Nothing Then justification = CType(first.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger(), ZJustification)
        Using t As New Transaction(doc, action)
            t.Start()
            Dim beamType As FamilySymbol = GetBeamType(symbol, config("BeamB"), config("BeamH"))
            For Each p As Double In positions
                ' The fraction p / distance places each new beam's ends on the straight line
                ' between the matching ends of the two picked beams. Because line2 was turned to
                ' run the same way, start meets start. With p = 0.5 and distance 10, f is 0.05.
                Dim f As Double = p / distance
                Dim beamLine As Line = Line.CreateBound(line1.GetEndPoint(0) + (line2.GetEndPoint(0) - line1.GetEndPoint(0)) * f,
                                                    line1.GetEndPoint(1) + (line2.GetEndPoint(1) - line1.GetEndPoint(1)) * f)
                ' Every new beam is hosted on the first picked beam's level.
                CreateBeam(doc, beamLine, beamType, TryCast(doc.GetElement(first.LevelId), Level), justification)
            Next
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

End Class
End Namespace
