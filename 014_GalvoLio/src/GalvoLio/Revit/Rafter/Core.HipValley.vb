Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Mui

Namespace GalvoLio.Revit.Rafter
Partial Friend Class Core

    ''' <summary>
    ''' A beam along each hip and each valley of the picked roof, FormHipValley asking once for the hips and
    ''' once for the valleys; a beam already lying on one is given the new type and end instead.
    ''' </summary>
    Private Sub CreateHipValleyBeams()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim beamTypes = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If
        Dim roof = PickElement({BuiltInCategory.OST_Roofs}, Mui.GetMuiText("Prompt_PickRoof"))
        Dim edges = HipValleyEdges(roof)
        If edges.Count = 0 Then
            Fail("Error_RoofHasNoHipsOrValleys")
            Return
        End If

        Dim answers As New Dictionary(Of String, KeyValuePair(Of FamilySymbolExt, Dictionary(Of String, Object)))
        For Each kind In {"Hip", "Valley"}
            Dim lines = edges.Where(Function(e) e.Value = kind).Select(Function(e) e.Key).ToList()
            If lines.Count = 0 Then Continue For
            Dim data As New Dictionary(Of String, Object) From {{"BeamType", ""}, {"EndType", 0}, {"Cut", 0.0}}
            LoadLastValues("FormHipValley" & kind, data)
            data("BeamName") = kind
            Dim existing = lines.Select(Function(l) BeamOnLine(doc, l)).FirstOrDefault(Function(b) b IsNot Nothing)
            Dim current = If(existing Is Nothing, beamTypes.Find(Function(t) t.ToString() = data("BeamType")), FindBeamType(beamTypes, existing.Symbol))
            Using form As New FormHipValley With {.data = data, .beamTypes = beamTypes, .CurrentBeamType = current}
                If form.ShowDialog() <> DialogResult.OK Then
                    Result = Result.Cancelled
                    Return
                End If
                current = CType(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt)
            End Using
            data("BeamType") = current.ToString()
            SaveLastValues("FormHipValley" & kind, data)
            answers(kind) = New KeyValuePair(Of FamilySymbolExt, Dictionary(Of String, Object))(current, data)
        Next

        Using t As New Transaction(doc, action)
            t.Start()
            For Each answer In answers
                Dim data = answer.Value.Value
                Dim beamType = GetBeamType(answer.Value.Key.Symbol, data("b"), data("h"))
                For Each edge In edges.Where(Function(e) e.Value = answer.Key)
                    Dim beam = BeamOnLine(doc, edge.Key)
                    If beam Is Nothing Then
                        beam = CreateBeam(doc, edge.Key, beamType, doc.GetElement(roof.LevelId), ZJustification.Top)
                    Else
                        beam.ChangeTypeId(beamType.Id)
                    End If
                    beam.LookupParameter("End Type")?.Set(CInt(data("EndType")))
                    beam.LookupParameter("h1")?.Set(CDbl(data("Cut")))
                Next
            Next
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' The sloped edges that two upper faces of the roof share, from their lower to their upper end, each with
    ''' "Hip" where the roof falls away on both sides and "Valley" where it rises.
    ''' </summary>
    Private Shared Function HipValleyEdges(ByVal roof As Element) As List(Of KeyValuePair(Of Line, String))
        Dim faces = PlanarFaces(roof).Where(Function(f) f.FaceNormal.Z > 0).ToList()
        Dim edges As New List(Of KeyValuePair(Of Line, String))
        For i = 0 To faces.Count - 1
            Dim outline = faces(i).EdgeLoops.get_Item(0).Select(Function(e) e.AsCurve()).ToList()
            Dim centre = outline.Aggregate(XYZ.Zero, Function(sum, c) sum + c.GetEndPoint(0)) / outline.Count
            For j = i + 1 To faces.Count - 1
                Dim other = faces(j)
                For Each curve In outline
                    Dim a = curve.GetEndPoint(0), b = curve.GetEndPoint(1)
                    If Math.Abs(a.Z - b.Z) < 0.000001 Then Continue For
                    If Not other.EdgeLoops.get_Item(0).Any(Function(e) SameEnds(e.AsCurve(), a, b)) Then Continue For
                    Dim kind = If((centre - a).DotProduct(other.FaceNormal) < 0, "Hip", "Valley")
                    edges.Add(New KeyValuePair(Of Line, String)(If(a.Z < b.Z, Line.CreateBound(a, b), Line.CreateBound(b, a)), kind))
                Next
            Next
        Next
        Return edges
    End Function

    Private Shared Function SameEnds(ByVal curve As Curve, ByVal a As XYZ, ByVal b As XYZ) As Boolean
        Dim p = curve.GetEndPoint(0), q = curve.GetEndPoint(1)
        Return (p.IsAlmostEqualTo(a, 0.001) AndAlso q.IsAlmostEqualTo(b, 0.001)) OrElse (p.IsAlmostEqualTo(b, 0.001) AndAlso q.IsAlmostEqualTo(a, 0.001))
    End Function

    ''' <summary>
    ''' The framing beam whose top runs along the line, if there is one.
    ''' </summary>
    Private Shared Function BeamOnLine(ByVal doc As Document, ByVal line As Line) As FamilyInstance
        Return New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).OfCategory(BuiltInCategory.OST_StructuralFraming) _
            .Cast(Of FamilyInstance)().Where(Function(beam) TypeOf TryCast(beam.Location, LocationCurve)?.Curve Is Line) _
            .FirstOrDefault(Function(beam) SameEnds(TopLine(beam), line.GetEndPoint(0), line.GetEndPoint(1)))
    End Function

End Class
End Namespace
