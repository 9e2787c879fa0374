Imports System.IO
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports Autodesk.Revit.UI.Selection
Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Gui
Imports Tallenex.Mui

Namespace GalvoLio.Revit.Rafter
Partial Friend Class Core

    ''' <summary>
    ''' Rafter, horizontal, batten or floor beam systems on the picked roof faces or floors, as FormRafterCreate sets
    ''' them up. Each action remembers its own last values.
    ''' </summary>
    Private Sub CreateBeamSystems()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim beamTypes = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If

        Dim onFloor = (action = "CreateFloorBeamSystems")
        Dim battens = (action = "CreateBattenBeamSystems")
        Dim data As New Dictionary(Of String, Object) From {
            {"BeamType", ""},
            {"Cut", GuiUnits.UserUnitsToFeet(GuiUnits.ValueByUnitSystem(50, 2))},
            {"Spacing", GuiUnits.UserUnitsToFeet(If(battens, GuiUnits.ValueByUnitSystem(300, 12), GuiUnits.ValueByUnitSystem(600, 24)))},
            {"EndType", 0},
            {"HorizontalDirection", False},
            {"CutBeamEnds", False},
            {"JustificationBottom", battens},
            {"RoofTop", battens}}
        LoadLastValues(action, data)
        data("IsRafterBeam") = (action = "CreateRoofRafterSystems")
        data("IsHorizontalBeams") = (action = "CreateHorizontalBeamSystems" OrElse battens)

        Using form As New FormRafterCreate With {.data = data, .beamTypes = beamTypes, .familyKey = "BeamType"}
            If form.ShowDialog() <> DialogResult.OK Then
                Result = Result.Cancelled
                Return
            End If
        End Using
        SaveLastValues(action, data)

        Dim faces = If(onFloor, GetFloorFaces(), GetRoofFaces())
        If faces.Count = 0 Then
            Fail(If(onFloor, "Error_PickFloors", "Error_PickRoofFaces"))
            Return
        End If

        Using t As New Transaction(doc, action)
            t.Start()
            Dim beamType = GetBeamType(beamTypes.Find(Function(x) x.ToString() = data("BeamType")).Symbol, data("b"), data("h"))
            For Each face In faces
                CreateBeamSystem(face.Key, face.Value, beamType, data)
            Next
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

    Private Sub CreateBeamSystem(ByVal host As Element, ByVal face As PlanarFace, ByVal beamType As FamilySymbol, ByVal data As Dictionary(Of String, Object))
        Dim doc = host.Document
        Dim n = face.FaceNormal
        Dim offset = If(data("RoofTop"), XYZ.Zero, -n * Thickness(host))
        Dim profile = face.EdgeLoops.get_Item(0).Select(Function(e) e.AsCurve().CreateTransformed(Transform.CreateTranslation(offset))).ToList()

        ' On a flat face the first edge stands for the horizontal.
        Dim horizontal = n.CrossProduct(XYZ.BasisZ).Normalize()
        If horizontal.IsZeroLength() Then horizontal = face.XVector
        Dim direction = n.CrossProduct(horizontal)
        If data("IsHorizontalBeams") OrElse (Not data("IsRafterBeam") AndAlso data("HorizontalDirection")) Then direction = horizontal

        Dim system = BeamSystem.Create(doc, profile, SketchPlane.Create(doc, Plane.CreateByNormalAndOrigin(n, face.Origin + offset)), direction, Math.Abs(n.Z) < 0.999999)
        system.Level = doc.GetElement(host.LevelId)
        system.BeamType = beamType
        system.LayoutRule = New LayoutRuleFixedDistance(data("Spacing"), BeamSystemJustifyType.Beginning)
        SetBeamSystemBeams(system, data)
    End Sub

    ''' <summary>
    ''' Gives the beams of the system what the rafter forms return: their z justification and, where their family has
    ''' these parameters, the end type and cut h1 of rafters or the cut ends of other beams.
    ''' </summary>
    Public Shared Sub SetBeamSystemBeams(ByVal system As BeamSystem, ByVal data As Dictionary(Of String, Object))
        For Each id As ElementId In system.GetBeamIds()
            Dim beam = system.Document.GetElement(id)
            beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).Set(CInt(If(data("JustificationBottom"), ZJustification.Bottom, ZJustification.Top)))
            If data("IsRafterBeam") Then
                beam.LookupParameter("End Type")?.Set(CInt(data("EndType")))
                beam.LookupParameter("h1")?.Set(CDbl(data("Cut")))
            Else
                beam.LookupParameter("Cut Beam Ends")?.Set(If(data("CutBeamEnds"), 1, 0))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The roof's or floor's thickness, across its faces.
    ''' </summary>
    Private Shared Function Thickness(ByVal host As Element) As Double
        Dim param = If(host.get_Parameter(BuiltInParameter.ROOF_ATTR_THICKNESS_PARAM), host.get_Parameter(BuiltInParameter.FLOOR_ATTR_THICKNESS_PARAM))
        Return If(param Is Nothing, 0, param.AsDouble())
    End Function

    Private Shared Function PlanarFaces(ByVal host As Element) As List(Of PlanarFace)
        Dim geometry = host.get_Geometry(New Options With {.ComputeReferences = True})
        If geometry Is Nothing Then Return New List(Of PlanarFace)
        Return geometry.OfType(Of Solid)().SelectMany(Function(s) s.Faces.OfType(Of PlanarFace)()).ToList()
    End Function

    ''' <summary>
    ''' The upper faces of the selected roofs or, when none is selected, the planar roof faces the user picks.
    ''' </summary>
    Private Function GetRoofFaces() As List(Of KeyValuePair(Of Element, PlanarFace))
        Dim uiDoc = uiApp.ActiveUIDocument
        Dim filter As New ElementCategorySelectionFilter({BuiltInCategory.OST_Roofs})
        Dim faces As New List(Of KeyValuePair(Of Element, PlanarFace))
        For Each roof In uiDoc.Selection.GetElementIds().Select(Function(id) uiDoc.Document.GetElement(id)).Where(Function(e) filter.AllowElement(e))
            faces.AddRange(PlanarFaces(roof).Where(Function(f) f.FaceNormal.Z > 0).Select(Function(f) New KeyValuePair(Of Element, PlanarFace)(roof, f)))
        Next
        If faces.Count > 0 Then Return faces
        ' The filter takes whole elements only, so the picked faces' roofs are checked here.
        For Each oRef As Reference In uiDoc.Selection.PickObjects(ObjectType.Face, Mui.GetMuiText("Prompt_PickRoofFaces"))
            Dim oRoof As Element = uiDoc.Document.GetElement(oRef)
            If IsOfCategory(oRoof, {BuiltInCategory.OST_Roofs}) Then
                Dim oFace As PlanarFace = TryCast(oRoof.GetGeometryObjectFromReference(oRef), PlanarFace)
                If oFace IsNot Nothing Then faces.Add(New KeyValuePair(Of Element, PlanarFace)(oRoof, oFace))
            End If
        Next
        Return faces
    End Function

    ''' <summary>
    ''' The top faces of the selected or picked floors.
    ''' </summary>
    Private Function GetFloorFaces() As List(Of KeyValuePair(Of Element, PlanarFace))
        Dim faces As New List(Of KeyValuePair(Of Element, PlanarFace))
        For Each floor In GetSelectedOrPickedElements({BuiltInCategory.OST_Floors}, Mui.GetMuiText("Prompt_PickFloors"))
            Dim top = PlanarFaces(floor).Where(Function(f) f.FaceNormal.Z > 0).OrderByDescending(Function(f) f.Origin.Z).FirstOrDefault()
            If top IsNot Nothing Then faces.Add(New KeyValuePair(Of Element, PlanarFace)(floor, top))
        Next
        Return faces
    End Function

    ''' <summary>
    ''' The normal of the plane a beam system's profile lies in.
    ''' </summary>
    Private Shared Function ProfileNormal(ByVal profile As List(Of Curve)) As XYZ
        Dim n = XYZ.Zero
        For Each curve In profile
            n += curve.GetEndPoint(0).CrossProduct(curve.GetEndPoint(1))
        Next
        Return n.Normalize()
    End Function

    ''' <summary>
    ''' Leaves the openings of the picked roof out of the rafter systems on its faces (on the top or at the bottom).
    ''' </summary>
    Private Sub CreateOpeningsInRoofRafterSystems()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim roof = PickElement({BuiltInCategory.OST_Roofs}, Mui.GetMuiText("Prompt_PickRoof"))
        Dim systems = New FilteredElementCollector(doc).OfClass(GetType(BeamSystem)).Cast(Of BeamSystem)().ToList()
        Dim changed = 0
        Using t As New Transaction(doc, action)
            t.Start()
            For Each face In PlanarFaces(roof).Where(Function(f) f.EdgeLoops.Size > 1)
                For Each rafters In systems
                    Dim profile = rafters.Profile.Cast(Of Curve)().ToList()
                    If Math.Abs(ProfileNormal(profile).DotProduct(face.FaceNormal)) < 0.999999 Then Continue For
                    Dim distance = (profile(0).GetEndPoint(0) - face.Origin).DotProduct(face.FaceNormal)
                    If Math.Abs(distance) > Thickness(roof) + 0.000001 Then Continue For

                    ' The outer loop comes first in a profile; openings made before are replaced.
                    Dim outer = profile.Take(profile.FindIndex(Function(c) c.GetEndPoint(1).IsAlmostEqualTo(profile(0).GetEndPoint(0), 0.000001)) + 1)
                    Dim move = Transform.CreateTranslation(face.FaceNormal * distance)
                    Dim openings = Enumerable.Range(1, face.EdgeLoops.Size - 1).SelectMany(Function(i) face.EdgeLoops.get_Item(i)).Select(Function(e) e.AsCurve().CreateTransformed(move))
                    Dim newProfile As New CurveArray
                    For Each curve In outer.Concat(openings)
                        newProfile.Append(curve)
                    Next
                    rafters.Profile = newProfile
                    changed += 1
                Next
            Next
            t.Commit()
        End Using
        If changed = 0 Then
            Fail("Error_NoOpeningsInRafterSystems")
            Return
        End If
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' Lays the picked beam system out again so that one of its beams lies on the picked beam: the layout then
    ''' runs from the direction line through that beam, at the same spacing.
    ''' </summary>
    Private Sub AllignBeamSystemBySelectedBeam()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim system = CType(PickElement({BuiltInCategory.OST_StructuralFramingSystem}, Mui.GetMuiText("Prompt_PickBeamSystem")), BeamSystem)
        Dim beam = PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickBeam"))

        Dim profile = system.Profile.Cast(Of Curve)().ToList()
        Dim n = ProfileNormal(profile)
        Dim line = TryCast(TryCast(beam.Location, LocationCurve)?.Curve, Line)
        If line Is Nothing OrElse (line.Direction - n * line.Direction.DotProduct(n)).Normalize().CrossProduct(system.Direction).GetLength() > 0.000001 Then
            Fail("Error_BeamNotParallelToBeamSystem")
            Return
        End If

        Dim origin = line.Origin - n * (line.Origin - profile(0).GetEndPoint(0)).DotProduct(n)
        Dim oldBeam = doc.GetElement(system.GetBeamIds().First())
        Using t As New Transaction(doc, action)
            t.Start()
            Dim aligned = BeamSystem.Create(doc, profile, SketchPlane.Create(doc, Plane.CreateByNormalAndOrigin(n, origin)), system.Direction, Math.Abs(n.Z) < 0.999999)
            aligned.Level = system.Level
            aligned.BeamType = system.BeamType
            aligned.LayoutRule = New LayoutRuleFixedDistance(CType(system.LayoutRule, LayoutRuleFixedDistance).Distance, BeamSystemJustifyType.DirectionLine)
            For Each id As ElementId In aligned.GetBeamIds()
                Dim newBeam = doc.GetElement(id)
                newBeam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).Set(oldBeam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger())
                For Each name In {"End Type", "Cut Beam Ends"}
                    If oldBeam.LookupParameter(name) IsNot Nothing Then newBeam.LookupParameter(name).Set(oldBeam.LookupParameter(name).AsInteger())
                Next
                If oldBeam.LookupParameter("h1") IsNot Nothing Then newBeam.LookupParameter("h1").Set(oldBeam.LookupParameter("h1").AsDouble())
            Next
            doc.Delete(system.Id)
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' Brings the ends of each two picked beams together where their lines come closest, and joins them.
    ''' </summary>
    Private Sub ConnectBeams()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim beams = GetSelectedOrPickedElements({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickBeams")) _
            .Where(Function(e) TypeOf TryCast(e.Location, LocationCurve)?.Curve Is Line).ToList()
        Dim connected = 0
        Using t As New Transaction(doc, action)
            t.Start()
            For i = 0 To beams.Count - 1
                For j = i + 1 To beams.Count - 1
                    Dim a = CType(CType(beams(i).Location, LocationCurve).Curve, Line)
                    Dim b = CType(CType(beams(j).Location, LocationCurve).Curve, Line)
                    Dim cos = a.Direction.DotProduct(b.Direction)
                    If 1 - Math.Abs(cos) < 0.000001 Then Continue For
                    Dim w = a.Origin - b.Origin
                    Dim sa = (cos * b.Direction.DotProduct(w) - a.Direction.DotProduct(w)) / (1 - cos * cos)
                    Dim sb = (b.Direction.DotProduct(w) - cos * a.Direction.DotProduct(w)) / (1 - cos * cos)
                    MoveNearerEnd(beams(i), a.Origin + a.Direction * sa)
                    MoveNearerEnd(beams(j), b.Origin + b.Direction * sb)
                    If Not JoinGeometryUtils.AreElementsJoined(doc, beams(i), beams(j)) Then JoinGeometryUtils.JoinGeometry(doc, beams(i), beams(j))
                    connected += 1
                Next
            Next
            t.Commit()
        End Using
        If connected = 0 Then
            Fail("Error_ConnectBeamsPickBeams")
            Return
        End If
        Result = Result.Succeeded
    End Sub

    Private Shared Sub MoveNearerEnd(ByVal beam As Element, ByVal point As XYZ)
        Dim location = CType(beam.Location, LocationCurve)
        Dim start = location.Curve.GetEndPoint(0), [end] = location.Curve.GetEndPoint(1)
        location.Curve = If(point.DistanceTo(start) < point.DistanceTo([end]), Line.CreateBound(point, [end]), Line.CreateBound(start, point))
    End Sub

    ''' <summary>
    ''' Loads the framing families that ship with the add-in (its Families folder) into the document.
    ''' </summary>
    Private Sub LoadFamilies()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim folder = Path.Combine(Path.GetDirectoryName(GetType(Core).Assembly.Location), "Families")
        Dim loaded As New List(Of String)
        Using t As New Transaction(doc, action)
            t.Start()
            For Each file In Directory.GetFiles(folder, "*.rfa").OrderBy(Function(f) f)
                Dim family As Family = Nothing
                If doc.LoadFamily(file, family) Then loaded.Add(family.Name)
            Next
            t.Commit()
        End Using
        If loaded.Count = 0 Then
            MuiMessageBox.ShowNotice("Notice_FamiliesAlreadyLoaded")
        Else
            MuiMessageBox.ShowNoticeFormatted("Notice_FamiliesLoaded", String.Join(", ", loaded))
        End If
        Result = Result.Succeeded
    End Sub

End Class
End Namespace
