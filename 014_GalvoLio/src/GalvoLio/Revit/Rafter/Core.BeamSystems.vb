Imports System.IO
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
    ''' Rafter, horizontal, batten or floor beam systems on the picked roof faces or floors, as FormRafterCreate sets
    ''' them up. Each action remembers its own last values.
    ''' </summary>
    Private Sub CreateBeamSystems()
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        ' The check for beam types comes before any dialog or pick, so a document without usable
        ' types fails at once with Error_NoBeamTypes.
        Dim beamTypes As List(Of FamilySymbolExt) = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If

        ' One method serves four actions: the floor action takes floor faces instead of roof
        ' faces, and battens change the default spacing, justification and placement.
        Dim onFloor As Boolean = (action = "CreateFloorBeamSystems")
        Dim battens As Boolean = (action = "CreateBattenBeamSystems")
        ' GuiUnits chooses the default spacing from two values, 600 or 24, and 300 or 12 for
        ' battens; Cut and Spacing are then stored in feet in data.
        Dim dSpacing As Double = GuiUnits.ValueByUnitSystem(600, 24)
        If battens Then dSpacing = GuiUnits.ValueByUnitSystem(300, 12)
        Dim data As New Dictionary(Of String, Object) From {
            {"BeamType", ""},
            {"Cut", GuiUnits.UserUnitsToFeet(GuiUnits.ValueByUnitSystem(50, 2))},
            {"Spacing", GuiUnits.UserUnitsToFeet(dSpacing)},
            {"EndType", 0},
            {"HorizontalDirection", False},
            {"CutBeamEnds", False},
            {"JustificationBottom", battens},
            {"RoofTop", battens}}
        ' LoadLastValues overwrites these defaults with the values remembered under this action's
        ' name, so each action keeps its own history.
        LoadLastValues(action, data)
        ' These two flags are set after loading, so they always follow the current action and
        ' never a remembered value.
        data("IsRafterBeam") = (action = "CreateRoofRafterSystems")
        data("IsHorizontalBeams") = (action = "CreateHorizontalBeamSystems" OrElse battens)

        ' The form edits data in place. On any answer but OK nothing is saved and no faces are
        ' asked for; after OK the edited values are stored for next time.
        Using form As New FormRafterCreate With {.data = data, .beamTypes = beamTypes, .familyKey = "BeamType"}
            If form.ShowDialog() <> DialogResult.OK Then
                Result = Result.Cancelled
                Return
            End If
        End Using
        SaveLastValues(action, data)

        ' Faces are collected only after the dialog, so cancelling the dialog never starts a pick.
        Dim faces As List(Of KeyValuePair(Of Element, PlanarFace))
        If onFloor Then
            faces = GetFloorFaces()
        Else
            faces = GetRoofFaces()
        End If
        If faces.Count = 0 Then
            If onFloor Then
                Fail("Error_PickFloors")
            Else
                Fail("Error_PickRoofFaces")
            End If
            Return
        End If

        ' All beam systems are created in one transaction, so they are committed together.
        Using t As New Transaction(doc, action)
            t.Start()
            ' The keys "b" and "h" are not among the defaults above, so they must be in data by
            ' now, put there by the form or by the loaded values. The beam type is resolved once
            ' and shared by every system.
            Dim beamType As FamilySymbol = GetBeamType(FindBeamTypeByName(beamTypes, data("BeamType")).Symbol, data("b"), data("h"))
            For Each face As KeyValuePair(Of Element, PlanarFace) In faces
                CreateBeamSystem(face.Key, face.Value, beamType, data)
            Next
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

    Private Sub CreateBeamSystem(ByVal host As Element, ByVal face As PlanarFace, ByVal beamType As FamilySymbol, ByVal data As Dictionary(Of String, Object))
        Dim doc As Document = host.Document
        Dim n As XYZ = face.FaceNormal
        Dim offset As XYZ
        ' RoofTop keeps the system on the picked face. Otherwise the profile moves against the
        ' face normal by the host's thickness, to the far side; for example, normal (0,0,1) and
        ' thickness 0.5 give offset (0,0,-0.5).
        If data("RoofTop") Then
            offset = XYZ.Zero
        Else
            offset = -n * Thickness(host)
        End If
        Dim profile As New List(Of Curve)
        ' Only edge loop 0 becomes the profile, so openings in the face are not part of a new
        ' system; CreateOpeningsInRoofRafterSystems adds them later.
        For Each oEdge As Edge In face.EdgeLoops.get_Item(0)
            profile.Add(oEdge.AsCurve().CreateTransformed(Transform.CreateTranslation(offset)))
        Next

        ' On a flat face the first edge stands for the horizontal.
        Dim horizontal As XYZ = n.CrossProduct(XYZ.BasisZ).Normalize()
        ' n × Z has zero length only when the face is level, for example n = (0,0,1).
        If horizontal.IsZeroLength() Then horizontal = face.XVector
        ' n × horizontal lies in the face and runs along its slope: for n = (0,-0.6,0.8) the
        ' horizontal is (-1,0,0) and the direction is (0,-0.8,-0.6), and its dot product with n is
        ' 0.
        Dim direction As XYZ = n.CrossProduct(horizontal)
        ' Horizontal and batten systems always run level, and other non-rafter systems do so only
        ' when HorizontalDirection is set; rafter systems always follow the slope.
        If data("IsHorizontalBeams") OrElse (Not data("IsRafterBeam") AndAlso data("HorizontalDirection")) Then direction = horizontal

        ' The last argument makes the system 3D only when the face is sloped (|n.Z| < 0.999999); a
        ' level face gives a plain system. The sketch plane passes through the offset face origin.
        Dim system As BeamSystem = BeamSystem.Create(doc, profile, SketchPlane.Create(doc, Plane.CreateByNormalAndOrigin(n, face.Origin + offset)), direction, Math.Abs(n.Z) < 0.999999)
        system.Level = doc.GetElement(host.LevelId)
        system.BeamType = beamType
        ' The fixed spacing is already in feet, and the layout is justified to the beginning of
        ' the profile.
        system.LayoutRule = New LayoutRuleFixedDistance(data("Spacing"), BeamSystemJustifyType.Beginning)
        SetBeamSystemBeams(system, data)
    End Sub

    ''' <summary>
    ''' Gives the beams of the system what the rafter forms return: their z justification and, where their family has
    ''' these parameters, the end type and cut h1 of rafters or the cut ends of other beams.
    ''' </summary>
    Public Shared Sub SetBeamSystemBeams(ByVal system As BeamSystem, ByVal data As Dictionary(Of String, Object))
        ' Z justification is set on every beam. The family parameters are looked up by name and
        ' are set only where the beam's family has them, so families without them are left alone.
        For Each id As ElementId In system.GetBeamIds()
            Dim beam As Element = system.Document.GetElement(id)
            If data("JustificationBottom") Then
                beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).Set(CInt(ZJustification.Bottom))
            Else
                beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).Set(CInt(ZJustification.Top))
            End If
            If data("IsRafterBeam") Then
                If beam.LookupParameter("End Type") IsNot Nothing Then beam.LookupParameter("End Type").Set(CInt(data("EndType")))
                If beam.LookupParameter("h1") IsNot Nothing Then beam.LookupParameter("h1").Set(CDbl(data("Cut")))
            ElseIf beam.LookupParameter("Cut Beam Ends") IsNot Nothing Then
                If data("CutBeamEnds") Then
                    beam.LookupParameter("Cut Beam Ends").Set(1)
                Else
                    beam.LookupParameter("Cut Beam Ends").Set(0)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The roof's or floor's thickness, across its faces.
    ''' </summary>
    Private Shared Function Thickness(ByVal host As Element) As Double
        ' The roof thickness parameter is tried first, then the floor's. Without either the result
        ' is 0, so a system that is not on top lands on the face itself.
        Dim param As Parameter = host.get_Parameter(BuiltInParameter.ROOF_ATTR_THICKNESS_PARAM)
        If param Is Nothing Then param = host.get_Parameter(BuiltInParameter.FLOOR_ATTR_THICKNESS_PARAM)
        If param Is Nothing Then Return 0
        Return param.AsDouble()
    End Function

    Private Shared Function PlanarFaces(ByVal host As Element) As List(Of PlanarFace)
        Dim faces As New List(Of PlanarFace)
        ' References are computed so the faces can be used as references later. Only solids at the
        ' top level of the geometry are searched, and curved faces are skipped. Without geometry
        ' the list is empty.
        Dim geometry As GeometryElement = host.get_Geometry(New Options With {.ComputeReferences = True})
        If geometry Is Nothing Then Return faces
        For Each oObject As GeometryObject In geometry
            Dim oSolid As Solid = TryCast(oObject, Solid)
            If oSolid Is Nothing Then Continue For
            For Each oFace As Face In oSolid.Faces
                If TypeOf oFace Is PlanarFace Then faces.Add(CType(oFace, PlanarFace))
            Next
        Next
        Return faces
    End Function

    ''' <summary>
    ''' The upper faces of the selected roofs or, when none is selected, the planar roof faces the user picks.
    ''' </summary>
    Private Function GetRoofFaces() As List(Of KeyValuePair(Of Element, PlanarFace))
        Dim uiDoc As UIDocument = uiApp.ActiveUIDocument
        ' The category filter is reused through AllowElement to screen the preselection, which may
        ' hold elements of any category.
        Dim filter As New ElementCategorySelectionFilter({BuiltInCategory.OST_Roofs})
        Dim faces As New List(Of KeyValuePair(Of Element, PlanarFace))
        For Each id As ElementId In uiDoc.Selection.GetElementIds()
            Dim oRoof As Element = uiDoc.Document.GetElement(id)
            If Not filter.AllowElement(oRoof) Then Continue For
            For Each oFace As PlanarFace In PlanarFaces(oRoof)
                ' Every upward-facing planar face of a selected roof counts, so a roof with
                ' several slopes gives one entry per slope.
                If oFace.FaceNormal.Z > 0 Then faces.Add(New KeyValuePair(Of Element, PlanarFace)(oRoof, oFace))
            Next
        Next
        ' Only when the preselection yields no faces does the user pick. An Esc during PickObjects
        ' is not caught here, so it leaves this method.
        If faces.Count > 0 Then Return faces
        ' The filter takes whole elements only, so the picked faces' roofs are checked here.
        For Each oRef As Reference In uiDoc.Selection.PickObjects(ObjectType.Face, Mui.GetMuiText("Prompt_PickRoofFaces"))
            Dim oRoof As Element = uiDoc.Document.GetElement(oRef)
            ' Picked faces that are not on a roof, or are not planar, are dropped without a
            ' message.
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
        ' Each floor gives at most one face; a floor with no upward planar face gives none.
        For Each oFloor As Element In GetSelectedOrPickedElements({BuiltInCategory.OST_Floors}, Mui.GetMuiText("Prompt_PickFloors"))
            ' The highest of the upward faces; the first of them where two are as high.
            Dim oTop As PlanarFace = Nothing
            For Each oFace As PlanarFace In PlanarFaces(oFloor)
                If oFace.FaceNormal.Z > 0 AndAlso (oTop Is Nothing OrElse oFace.Origin.Z > oTop.Origin.Z) Then oTop = oFace
            Next
            If oTop IsNot Nothing Then faces.Add(New KeyValuePair(Of Element, PlanarFace)(oFloor, oTop))
        Next
        Return faces
    End Function

    ''' <summary>
    ''' The normal of the plane a beam system's profile lies in.
    ''' </summary>
    Private Shared Function ProfileNormal(ByVal profile As List(Of Curve)) As XYZ
        ' Summing p0 × p1 over the edges gives twice the enclosed area times the normal. For the
        ' unit square (0,0)-(1,0)-(1,1)-(0,1) the sum is (0,0,2) and the result (0,0,1). The sign
        ' follows the loop's direction, and arcs count as their chords.
        Dim n As XYZ = XYZ.Zero
        For Each curve As Curve In profile
            n += curve.GetEndPoint(0).CrossProduct(curve.GetEndPoint(1))
        Next
        Return n.Normalize()
    End Function

    ''' <summary>
    ''' The curves of a beam system's profile.
    ''' </summary>
    Private Shared Function ProfileCurves(ByVal system As BeamSystem) As List(Of Curve)
        ' The system's profile is copied into a list so that curves can be read by index.
        Dim profile As New List(Of Curve)
        For Each curve As Curve In system.Profile
            profile.Add(curve)
        Next
        Return profile
    End Function

    ''' <summary>
    ''' Leaves the openings of the picked roof out of the rafter systems on its faces (on the top or at the bottom).
    ''' </summary>
    Private Sub CreateOpeningsInRoofRafterSystems()
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        Dim roof As Element = PickElement({BuiltInCategory.OST_Roofs}, Mui.GetMuiText("Prompt_PickRoof"))
        Dim systems As New List(Of BeamSystem)
        ' Every beam system in the document is a candidate; the plane and distance tests below
        ' keep those on this roof.
        For Each oSystem As BeamSystem In New FilteredElementCollector(doc).OfClass(GetType(BeamSystem))
            systems.Add(oSystem)
        Next
        Dim changed As Integer = 0
        Using t As New Transaction(doc, action)
            t.Start()
            For Each face As PlanarFace In PlanarFaces(roof)
                ' A face with one loop has no opening and is skipped.
                If face.EdgeLoops.Size <= 1 Then Continue For
                For Each rafters As BeamSystem In systems
                    Dim profile As List(Of Curve) = ProfileCurves(rafters)
                    ' Only systems whose plane is parallel to the face pass; the absolute value
                    ' accepts normals pointing either way.
                    If Math.Abs(ProfileNormal(profile).DotProduct(face.FaceNormal)) < 0.999999 Then Continue For
                    ' The signed distance from the face's plane to the system's plane: 0 for a
                    ' system on top, about minus the thickness for one at the far side.
                    Dim distance As Double = (profile(0).GetEndPoint(0) - face.Origin).DotProduct(face.FaceNormal)
                    ' A system counts as on this face when it lies within the roof's thickness.
                    ' For a thickness of 0.5, distances 0 and -0.5 pass and 0.6 does not.
                    If Math.Abs(distance) > Thickness(roof) + 0.000001 Then Continue For

                    ' The outer loop comes first in a profile; openings made before are replaced.
                    Dim move As Transform = Transform.CreateTranslation(face.FaceNormal * distance)
                    Dim iOuterEnd As Integer = -1
                    ' The first curve whose end meets the start of curve 0 closes the outer loop.
                    ' With four outer lines followed by four older opening lines, iOuterEnd is 3
                    ' and curves 0 to 3 are kept.
                    For i As Integer = 0 To profile.Count - 1
                        If profile(i).GetEndPoint(1).IsAlmostEqualTo(profile(0).GetEndPoint(0), 0.000001) Then
                            iOuterEnd = i
                            Exit For
                        End If
                    Next
                    Dim newProfile As New CurveArray
                    For i As Integer = 0 To iOuterEnd
                        newProfile.Append(profile(i))
                    Next
                    ' Loops from index 1 on are taken as openings, matching CreateBeamSystem's use
                    ' of loop 0 as the outline.
                    For i As Integer = 1 To face.EdgeLoops.Size - 1
                        For Each oEdge As Edge In face.EdgeLoops.get_Item(i)
                            newProfile.Append(oEdge.AsCurve().CreateTransformed(move))
                        Next
                    Next
                    rafters.Profile = newProfile
                    ' Each system and face that match count once; the count is checked only after
                    ' the commit.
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
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        ' The CType requires the picked element to be a BeamSystem.
        Dim system As BeamSystem = CType(PickElement({BuiltInCategory.OST_StructuralFramingSystem}, Mui.GetMuiText("Prompt_PickBeamSystem")), BeamSystem)
        Dim beam As Element = PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickBeam"))

        Dim profile As List(Of Curve) = ProfileCurves(system)
        Dim n As XYZ = ProfileNormal(profile)
        Dim line As Line = Nothing
        ' Only a straight beam can serve; any other location leaves line as Nothing and fails
        ' below.
        If TypeOf beam.Location Is LocationCurve Then line = TryCast(CType(beam.Location, LocationCurve).Curve, Line)
        ' The beam's direction is projected into the profile's plane and crossed with the system's
        ' direction; a cross product longer than 1e-6 means they are not parallel. A beam along
        ' (0.8,0,0.6) passes for direction (1,0,0) and n = (0,0,1).
        If line Is Nothing OrElse (line.Direction - n * line.Direction.DotProduct(n)).Normalize().CrossProduct(system.Direction).GetLength() > 0.000001 Then
            Fail("Error_BeamNotParallelToBeamSystem")
            Return
        End If

        ' The beam's origin moves along n onto the profile's plane. With n = (0,0,1), a beam
        ' origin at z 3 and a profile start at z 2.5, the origin drops to z 2.5.
        Dim origin As XYZ = line.Origin - n * (line.Origin - profile(0).GetEndPoint(0)).DotProduct(n)
        ' The first beam of the old system is the template for the parameters, and it is read
        ' before the old system is deleted in the same transaction.
        Dim oldBeam As Element = Nothing
        For Each id As ElementId In system.GetBeamIds()
            oldBeam = doc.GetElement(id)
            Exit For
        Next
        Using t As New Transaction(doc, action)
            t.Start()
            Dim aligned As BeamSystem = BeamSystem.Create(doc, profile, SketchPlane.Create(doc, Plane.CreateByNormalAndOrigin(n, origin)), system.Direction, Math.Abs(n.Z) < 0.999999)
            aligned.Level = system.Level
            aligned.BeamType = system.BeamType
            ' The CType requires the old system to use a fixed-distance layout; DirectionLine
            ' justification starts the layout from the new plane's direction line.
            aligned.LayoutRule = New LayoutRuleFixedDistance(CType(system.LayoutRule, LayoutRuleFixedDistance).Distance, BeamSystemJustifyType.DirectionLine)
            For Each id As ElementId In aligned.GetBeamIds()
                Dim newBeam As Element = doc.GetElement(id)
                newBeam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).Set(oldBeam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger())
                For Each name As String In {"End Type", "Cut Beam Ends"}
                    ' A named parameter is copied only when the template beam has it; the new
                    ' beams must then have it too.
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
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        Dim beams As New List(Of Element)
        For Each oElem As Element In GetSelectedOrPickedElements({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickBeams"))
            ' Only beams whose location is a straight line can be connected; any others are
            ' dropped before pairing.
            If TypeOf oElem.Location Is LocationCurve AndAlso TypeOf CType(oElem.Location, LocationCurve).Curve Is Line Then beams.Add(oElem)
        Next
        Dim connected As Integer = 0
        Using t As New Transaction(doc, action)
            t.Start()
            For i As Integer = 0 To beams.Count - 1
                ' Each unordered pair is taken once. Each line is read again here, so a beam moved
                ' by an earlier pair is measured where it now lies.
                For j As Integer = i + 1 To beams.Count - 1
                    Dim a As Line = CType(CType(beams(i).Location, LocationCurve).Curve, Line)
                    Dim b As Line = CType(CType(beams(j).Location, LocationCurve).Curve, Line)
                    Dim cos As Double = a.Direction.DotProduct(b.Direction)
                    ' Nearly parallel lines have no single closest point and are skipped.
                    If 1 - Math.Abs(cos) < 0.000001 Then Continue For
                    Dim w As XYZ = a.Origin - b.Origin
                    ' These are the parameters of the closest points of two unbounded lines. For a
                    ' along X from (0,0,0) and b along Y from (5,3,1): w = (-5,-3,-1), cos = 0, sa
                    ' = 5, sb = -3, giving (5,0,0) and (5,0,1).
                    Dim sa As Double = (cos * b.Direction.DotProduct(w) - a.Direction.DotProduct(w)) / (1 - cos * cos)
                    Dim sb As Double = (b.Direction.DotProduct(w) - cos * a.Direction.DotProduct(w)) / (1 - cos * cos)
                    MoveNearerEnd(beams(i), a.Origin + a.Direction * sa)
                    MoveNearerEnd(beams(j), b.Origin + b.Direction * sb)
                    ' The join is made only when the pair is not yet joined; the pair counts as
                    ' connected either way.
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
        Dim location As LocationCurve = CType(beam.Location, LocationCurve)
        Dim start As XYZ = location.Curve.GetEndPoint(0)
        Dim [end] As XYZ = location.Curve.GetEndPoint(1)
        ' The end nearer the point moves onto it and the other end stays; on a tie the end point
        ' moves.
        If point.DistanceTo(start) < point.DistanceTo([end]) Then
            location.Curve = Line.CreateBound(point, [end])
        Else
            location.Curve = Line.CreateBound(start, point)
        End If
    End Sub

    ''' <summary>
    ''' Loads the framing families that ship with the add-in (its Families folder) into the document.
    ''' </summary>
    Private Sub LoadFamilies()
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        ' Families are read from the Families folder next to the add-in's assembly;
        ' Directory.GetFiles throws if the folder is missing.
        Dim folder As String = Path.Combine(Path.GetDirectoryName(GetType(Core).Assembly.Location), "Families")
        Dim loaded As New List(Of String)
        Dim files As String() = Directory.GetFiles(folder, "*.rfa")
        ' Sorting loads the files in name order, so the list in the notice follows that order.
        Array.Sort(files)
        Using t As New Transaction(doc, action)
            t.Start()
            For Each file As String In files
                Dim family As Family = Nothing
                ' Document.LoadFamily returns False for a family already in the document, so only
                ' newly loaded families are listed.
                If doc.LoadFamily(file, family) Then loaded.Add(family.Name)
            Next
            t.Commit()
        End Using
        ' The notices appear after the commit; when no family is new, the "already loaded" notice
        ' is shown.
        If loaded.Count = 0 Then
            MuiMessageBox.ShowNotice("Notice_FamiliesAlreadyLoaded")
        Else
            MuiMessageBox.ShowNoticeFormatted("Notice_FamiliesLoaded", String.Join(", ", loaded))
        End If
        Result = Result.Succeeded
    End Sub

End Class
End Namespace
