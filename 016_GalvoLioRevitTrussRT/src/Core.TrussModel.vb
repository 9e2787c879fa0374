Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI.Selection
Imports GalvoLio.Truss.AssemblyTT.RT.Database
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports Tallenex.Revit.Libs

''' <summary>
''' The trusses and 3D truss system grids of the model.
''' A truss is a family instance of a truss type along its span line (wall to wall, at bearing
''' height). Its instance parameters hold what the dialogs set, under the dialogs' own keys
''' (PitchLeft, PitchRight, HeelHeight, OverhangStart, OverhangEnd, SetBack, Cantilever …; Grid is
''' the grid it belongs to, Mark its number): lengths in feet, angles in radians, flags as 0/1.
''' A grid is a family instance of a "TST" grid type along the end line of the roof part it
''' covers; its trusses step from that line to its left. Its instance parameters hold
''' DialogConfigGrid's values the same way, with its roof and roof lines (Roof, LineEnd, LineLeft,
''' LineRight, LineValley).
''' </summary>
Partial Friend Class Core

#Region "Trusses"

    Friend Shared Function IsTruss(element As Element) As Boolean
        Return TypeOf element Is FamilyInstance AndAlso TypeOf CType(element, FamilyInstance).Symbol Is TrussType
    End Function

    Friend Shared Function Trusses(doc As Document) As List(Of FamilyInstance)
        Return New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).Where(AddressOf IsTruss).Cast(Of FamilyInstance)().ToList()
    End Function

    Friend Shared Function SpanLine(truss As FamilyInstance) As Line
        Return CType(CType(truss.Location, LocationCurve).Curve, Line)
    End Function

    Friend Shared Function TrussGroup(truss As FamilyInstance) As String
        Return MyTrussTrussB.GetTypeGroup(truss.Symbol.FamilyName)
    End Function

    ''' <summary>
    ''' Truss family name -&gt; type name -&gt; type, for the families of the truss groups.
    ''' </summary>
    Friend Shared Function TrussTypes(doc As Document) As Dictionary(Of String, Dictionary(Of String, FamilySymbol))
        Dim types = New FilteredElementCollector(doc).OfClass(GetType(TrussType)).Cast(Of FamilySymbol)() _
            .Where(Function(t) MyTrussTrussB.GetTypeGroup(t.FamilyName) <> "").ToDictionary(Function(t) t.FamilyName & ": " & t.Name)
        Return MyTruss.GetTypesGroupedByFamily(types)
    End Function

    ''' <summary>
    ''' What FormModifyTruss reads of a truss type: the depth of its chords, its width and its
    ''' panels.
    ''' </summary>
    Friend Shared Function TrussTypeParameters(trussType As FamilySymbol) As Dictionary(Of String, Object)
        Dim info = New TrussTypeChords(CType(trussType, TrussType)).GetInfo()
        Return New Dictionary(Of String, Object) From {
            {"TCH h", info.TopChordH}, {"Truss b", info.b}, {"BCH h", info.BottomChordH}, {"Panels", If(trussType.LookupParameter("Panels")?.AsInteger(), 0)}}
    End Function

    ''' <summary>
    ''' Parameter name -&gt; value in Revit's units: Double, Integer, String or ElementId.
    ''' </summary>
    Friend Shared Function ReadParameters(element As Element) As Dictionary(Of String, Object)
        Dim values As New Dictionary(Of String, Object)
        For Each p As Parameter In element.Parameters
            values(p.Definition.Name) = MyParameter.GetValue(element, p.Definition.Name)
        Next
        Return values
    End Function

    ''' <summary>
    ''' Sets each parameter the element has under a key of values; True and False become 1 and 0.
    ''' Keys the element has no parameter for are left out.
    ''' </summary>
    Friend Shared Sub WriteParameters(element As Element, values As Dictionary(Of String, Object))
        For Each kvp In values
            Dim p = element.LookupParameter(kvp.Key)
            If p Is Nothing OrElse p.IsReadOnly OrElse kvp.Value Is Nothing Then Continue For
            Select Case p.StorageType
                Case StorageType.Double
                    p.Set(CDbl(kvp.Value))
                Case StorageType.Integer
                    p.Set(If(TypeOf kvp.Value Is Boolean, If(CBool(kvp.Value), 1, 0), CInt(kvp.Value)))
                Case StorageType.String
                    p.Set(CStr(kvp.Value))
                Case StorageType.ElementId
                    p.Set(CType(kvp.Value, ElementId))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Places a truss of the type spanning from start to end, with the parameters given.
    ''' </summary>
    Friend Shared Function PlaceTruss(trussType As FamilySymbol, level As Level, start As XYZ, [end] As XYZ, values As Dictionary(Of String, Object)) As FamilyInstance
        If Not trussType.IsActive Then trussType.Activate()
        Dim truss = trussType.Document.Create.NewFamilyInstance(Line.CreateBound(start, [end]), trussType, level, StructuralType.Beam)
        WriteParameters(truss, values)
        Return truss
    End Function

    ''' <summary>
    ''' Connects each truss end that bears on no wall of the roof over it to the truss it meets
    ''' within the overhang search distance: SupportedBy names that truss (none when no truss is
    ''' met), and the end moves onto its line, cut back to it when asked to cut, lengthened to it
    ''' when asked to lengthen.
    ''' </summary>
    Friend Shared Sub ConnectTrusses(connected As List(Of FamilyInstance), ByVal bCut As Boolean, ByVal bLengthen As Boolean)
        If connected.Count = 0 Then Return
        Dim doc = connected(0).Document
        Dim all = Trusses(doc)
        Dim search = DialogTrussDesignSettings.GetMaxOverhangSearchDistance()
        For Each item In connected
            Dim line = SpanLine(item)
            Dim roof = RoofOver(doc, line.Evaluate(0.5, True))
            Dim onWall = Function(point As XYZ) roof IsNot Nothing AndAlso FootprintLines(roof).Any(
                             Function(l) Line.CreateBound(Plan(l.GeometryCurve.GetEndPoint(0)), Plan(l.GeometryCurve.GetEndPoint(1))).Distance(Plan(point)) < 0.001)
            Dim start = line.GetEndPoint(0)
            Dim [end] = line.GetEndPoint(1)
            If onWall([end]) Then
                If onWall(start) Then Continue For
                start = line.GetEndPoint(1)
                [end] = line.GetEndPoint(0)
            End If
            Dim direction = Plan([end] - start).Normalize()
            Dim best As FamilyInstance = Nothing
            Dim bestAt = 0.0
            For Each other In all.Where(Function(t) t.Id <> item.Id)
                Dim along, onOther As Double
                If Not PlanCrossing(start, direction, SpanLine(other).GetEndPoint(0), SpanLine(other).GetEndPoint(1), along, onOther) Then Continue For
                If along > 0.001 AndAlso onOther >= -0.000001 AndAlso onOther <= 1.000001 AndAlso Math.Abs(along - line.Length) <= search AndAlso
                    (best Is Nothing OrElse Math.Abs(along - line.Length) < Math.Abs(bestAt - line.Length)) Then
                    best = other
                    bestAt = along
                End If
            Next
            If best IsNot Nothing AndAlso ((bestAt < line.Length AndAlso bCut) OrElse (bestAt > line.Length AndAlso bLengthen)) Then
                Dim moved = start + direction * bestAt + New XYZ(0, 0, [end].Z - start.Z)
                CType(item.Location, LocationCurve).Curve = If(start.IsAlmostEqualTo(line.GetEndPoint(0)), Line.CreateBound(start, moved), Line.CreateBound(moved, start))
            End If
            item.LookupParameter("SupportedBy")?.Set(If(best Is Nothing, ElementId.InvalidElementId, best.Id))
        Next
    End Sub

    Friend Shared Function GridTrusses(grid As Element) As List(Of FamilyInstance)
        Return Trusses(grid.Document).Where(Function(t) t.LookupParameter("Grid")?.AsElementId() = grid.Id).ToList()
    End Function

#End Region

#Region "Picks"

    ''' <summary>
    ''' Lets the user pick the elements the test passes.
    ''' </summary>
    Friend Class PickFilter
        Implements ISelectionFilter

        Private ReadOnly m_allow As Func(Of Element, Boolean)

        Public Sub New(allow As Func(Of Element, Boolean))
            m_allow = allow
        End Sub

        Public Function AllowElement(element As Element) As Boolean Implements ISelectionFilter.AllowElement
            Return m_allow(element)
        End Function

        Public Function AllowReference(reference As Reference, position As XYZ) As Boolean Implements ISelectionFilter.AllowReference
            Return False
        End Function
    End Class

    ''' <summary>
    ''' The selected elements the test passes; when there are none, those the user picks (none
    ''' when the pick is cancelled).
    ''' </summary>
    Friend Function SelectedOrPicked(allow As Func(Of Element, Boolean), prompt As String) As List(Of Element)
        Dim selection = uiApp.ActiveUIDocument.Selection
        Dim selected = selection.GetElementIds().Select(Function(id) m_doc.GetElement(id)).Where(allow).ToList()
        If selected.Count > 0 Then Return selected
        Try
            Return selection.PickObjects(ObjectType.Element, New PickFilter(allow), prompt).Select(Function(r) m_doc.GetElement(r)).ToList()
        Catch ex As Autodesk.Revit.Exceptions.OperationCanceledException
            Return New List(Of Element)
        End Try
    End Function

    ''' <summary>
    ''' The element the user picks, Nothing when the pick is cancelled.
    ''' </summary>
    Friend Function PickOne(allow As Func(Of Element, Boolean), prompt As String) As Element
        Try
            Return m_doc.GetElement(uiApp.ActiveUIDocument.Selection.PickObject(ObjectType.Element, New PickFilter(allow), prompt))
        Catch ex As Autodesk.Revit.Exceptions.OperationCanceledException
            Return Nothing
        End Try
    End Function

#End Region

#Region "Roofs"

    Friend Shared Function FootprintLines(roof As FootPrintRoof) As List(Of ModelLine)
        Dim lines As New List(Of ModelLine)
        For Each profile As ModelCurveArray In roof.GetProfiles()
            lines.AddRange(profile.OfType(Of ModelLine)())
        Next
        Return lines
    End Function

    ''' <summary>
    ''' The footprint roof whose footprint holds the point in plan, Nothing when none does.
    ''' </summary>
    Friend Shared Function RoofOver(doc As Document, point As XYZ) As FootPrintRoof
        For Each roof In New FilteredElementCollector(doc).OfClass(GetType(FootPrintRoof)).Cast(Of FootPrintRoof)()
            Dim inside = False
            For Each line In FootprintLines(roof)
                Dim a = line.GeometryCurve.GetEndPoint(0)
                Dim b = line.GeometryCurve.GetEndPoint(1)
                If (a.Y > point.Y) <> (b.Y > point.Y) AndAlso point.X < a.X + (point.Y - a.Y) * (b.X - a.X) / (b.Y - a.Y) Then inside = Not inside
            Next
            If inside Then Return roof
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The footprint line nearest the point, in plan.
    ''' </summary>
    Friend Shared Function FootprintLineAt(roof As FootPrintRoof, point As XYZ) As ModelLine
        Return FootprintLines(roof).OrderBy(Function(l) Line.CreateBound(Plan(l.GeometryCurve.GetEndPoint(0)), Plan(l.GeometryCurve.GetEndPoint(1))).Distance(Plan(point))).First()
    End Function

    Private Shared Function Plan(point As XYZ) As XYZ
        Return New XYZ(point.X, point.Y, 0)
    End Function

    ''' <summary>
    ''' Where the ray from origin along direction (a unit vector in plan) crosses the line through a
    ''' and b, in plan: how far along the ray, and where on a to b (0 at a, 1 at b). False when the
    ''' two are parallel.
    ''' </summary>
    Private Shared Function PlanCrossing(origin As XYZ, direction As XYZ, a As XYZ, b As XYZ, ByRef along As Double, ByRef onSegment As Double) As Boolean
        Dim s = Plan(b) - Plan(a)
        Dim across = direction.X * s.Y - direction.Y * s.X
        If Math.Abs(across) < 0.000001 Then Return False
        Dim w = Plan(a) - Plan(origin)
        along = (w.X * s.Y - w.Y * s.X) / across
        onSegment = (w.X * direction.Y - w.Y * direction.X) / across
        Return True
    End Function

    ''' <summary>
    ''' The roof's values for a truss spanning from start to end, under the truss's keys: the pitch
    ''' and overhang of the footprint line each end bears on (the overhangs also as the defaults
    ''' FormModifyTruss falls back to) and the heel, the roof's offset from its base, taken to the
    ''' top faces when the truss is set to them.
    ''' </summary>
    Friend Shared Sub ReadRoofAtTruss(roof As FootPrintRoof, start As XYZ, [end] As XYZ, config As Dictionary(Of String, Object))
        Dim app = roof.Document.Application
        Dim left = MyRoof.GetModelLineInfo(app, roof, FootprintLineAt(roof, start), False)
        Dim right = MyRoof.GetModelLineInfo(app, roof, FootprintLineAt(roof, [end]), False)
        config("PitchLeft") = left.SlopeAngle
        config("PitchRight") = right.SlopeAngle
        ' A jack rises from the line it starts on, at that line's pitch, whether it is a side or an
        ' end jack.
        config("PitchSide") = left.SlopeAngle
        config("PitchEnd") = left.SlopeAngle
        config("OverhangStart") = left.Overhang
        config("OverhangEnd") = right.Overhang
        config("OverhangStart_Default") = left.Overhang
        config("OverhangEnd_Default") = right.Overhang
        Dim heel = MyRoof.GetOffsetFromBase(roof)
        If config.ContainsKey("RoofTopFaces") AndAlso CBool(config("RoofTopFaces")) Then
            heel = DialogConfigGrid.RecalculateHeelTopFaces(heel, MyRoof.GetThickness(roof), left.SlopeAngle)
        End If
        config("HeelHeight") = heel
    End Sub

#End Region

#Region "Grids"

    Private Enum GridValue
        Length
        Angle
        Count
        Flag
    End Enum

    ''' <summary>
    ''' DialogConfigGrid's values kept on a grid (with those of its hip, jack and truss system
    ''' dialogs), and the unit of each.
    ''' </summary>
    Private Shared ReadOnly GridValues As New Dictionary(Of String, GridValue) From {
        {"Width", GridValue.Length}, {"SidePitch", GridValue.Angle}, {"EndPitch", GridValue.Angle}, {"ValleyPitch", GridValue.Angle},
        {"SideOverhang", GridValue.Length}, {"EndOverhang", GridValue.Length}, {"ValleyOverhang", GridValue.Length},
        {"Offset", GridValue.Length}, {"Spacing", GridValue.Length}, {"HeelHeight", GridValue.Length},
        {"LeftLineLength", GridValue.Length}, {"RightLineLength", GridValue.Length},
        {"FormLeftRidge", GridValue.Flag}, {"LeftRidge", GridValue.Length}, {"FormRightRidge", GridValue.Flag}, {"RightRidge", GridValue.Length},
        {"TrussGirderPly", GridValue.Count}, {"TrussSecondGirder", GridValue.Flag}, {"TrussSecondGirderPly", GridValue.Count},
        {"SetBackAutoSearchLeft", GridValue.Flag}, {"SetBackAutoSearchRight", GridValue.Flag}, {"ActualSetBack", GridValue.Length},
        {"MainRoof", GridValue.Flag}, {"ValleyPlacementTopDown", GridValue.Flag}, {"ValleyHalfSpacing", GridValue.Flag},
        {"BottomChordOfValley", GridValue.Flag}, {"SheetingThickness", GridValue.Length}, {"Bottom", GridValue.Flag}, {"RoofTopFaces", GridValue.Flag},
        {"Locked_RoofWidth", GridValue.Flag}, {"Locked_SidePitch", GridValue.Flag}, {"Locked_EndPitch", GridValue.Flag},
        {"Locked_ValleyPitch", GridValue.Flag}, {"Locked_SideOverhang", GridValue.Flag}, {"Locked_EndOverhang", GridValue.Flag},
        {"Locked_ValleyOverhang", GridValue.Flag}, {"Locked_Offset", GridValue.Flag}, {"Locked_HeelHeight", GridValue.Flag},
        {"Locked_LeftLineLength", GridValue.Flag}, {"Locked_RightLineLength", GridValue.Flag},
        {"Locked_LeftRidge", GridValue.Flag}, {"Locked_RightRidge", GridValue.Flag},
        {"CornerRafters", GridValue.Flag}, {"CornerRafterOffset", GridValue.Length}, {"PreDefinedFirstSideJack", GridValue.Flag},
        {"PreDefinedFirstSideJackNOT", GridValue.Flag}, {"JackOffsetDefinable", GridValue.Length}, {"EndJackTrussNumber", GridValue.Count},
        {"SideJackTrussNumber", GridValue.Count}, {"SideJacksConnectTo", GridValue.Count}, {"MinLengthBEV", GridValue.Length},
        {"MinLengthBMD", GridValue.Length}, {"MinLengthBMV", GridValue.Length}, {"RafterSupport", GridValue.Flag}, {"ButtCut", GridValue.Length}}

    Friend Shared Function IsGrid(element As Element) As Boolean
        Return TypeOf element Is FamilyInstance AndAlso CType(element, FamilyInstance).Symbol.FamilyName.StartsWith(FAMILY_GRID_LEFTPART)
    End Function

    Friend Shared Function GridRoof(grid As Element) As FootPrintRoof
        Return TryCast(grid.Document.GetElement(grid.LookupParameter("Roof")?.AsElementId()), FootPrintRoof)
    End Function

    ''' <summary>
    ''' One of the grid's roof lines: "LineEnd", "LineLeft", "LineRight" or "LineValley".
    ''' </summary>
    Friend Shared Function GridLine(grid As Element, name As String) As ModelLine
        Return TryCast(grid.Document.GetElement(grid.LookupParameter(name)?.AsElementId()), ModelLine)
    End Function

    ''' <summary>
    ''' Places a grid of the type along the end line, turned so that its trusses step toward the
    ''' left line, with its roof and roof lines (each may be Nothing).
    ''' </summary>
    Friend Shared Function PlaceGrid(gridType As FamilySymbol, level As Level, lineEnd As Line, roof As FootPrintRoof,
                                     Optional endLine As ModelLine = Nothing, Optional leftLine As ModelLine = Nothing,
                                     Optional rightLine As ModelLine = Nothing, Optional valleyLine As ModelLine = Nothing) As FamilyInstance
        Dim e = lineEnd.Direction
        If leftLine IsNot Nothing AndAlso (leftLine.GeometryCurve.Evaluate(0.5, True) - lineEnd.Origin).DotProduct(New XYZ(-e.Y, e.X, 0)) < 0 Then
            lineEnd = CType(lineEnd.CreateReversed(), Line)
        End If
        If Not gridType.IsActive Then gridType.Activate()
        Dim grid = gridType.Document.Create.NewFamilyInstance(lineEnd, gridType, level, StructuralType.NonStructural)
        Dim id = Function(element As Element) If(element Is Nothing, ElementId.InvalidElementId, element.Id)
        WriteParameters(grid, New Dictionary(Of String, Object) From {
            {"Roof", id(roof)}, {"LineEnd", id(endLine)}, {"LineLeft", id(leftLine)}, {"LineRight", id(rightLine)}, {"LineValley", id(valleyLine)}})
        Return grid
    End Function

    ''' <summary>
    ''' The grid's values as DialogConfigGrid takes them: text in user units and flags, with
    ''' Attached_Roof and, for a grid on a roof, the roof's values.
    ''' </summary>
    Friend Shared Function ReadGrid(grid As Element) As Dictionary(Of String, Object)
        Dim config As New Dictionary(Of String, Object)
        For Each kvp In GridValues
            Dim p = grid.LookupParameter(kvp.Key)
            If p Is Nothing Then Continue For
            Select Case kvp.Value
                Case GridValue.Length
                    config(kvp.Key) = GuiUnits.SystemUnitsToUserUnitsFormat(p.AsDouble(), MyUnitType.Length, MyUnitSystem.Project)
                Case GridValue.Angle
                    config(kvp.Key) = GuiUnits.SystemUnitsToUserUnitsFormat(p.AsDouble(), MyUnitType.Angle, MyUnitSystem.Project)
                Case GridValue.Count
                    config(kvp.Key) = p.AsInteger().ToString()
                Case GridValue.Flag
                    config(kvp.Key) = p.AsInteger() <> 0
            End Select
        Next
        Dim roof = GridRoof(grid)
        config("Attached_Roof") = roof IsNot Nothing
        If roof IsNot Nothing Then ReadRoofValues(grid, roof, config)
        Return config
    End Function

    Friend Shared Sub WriteGrid(grid As Element, config As Dictionary(Of String, Object))
        For Each kvp In GridValues
            Dim p = grid.LookupParameter(kvp.Key)
            If p Is Nothing OrElse Not config.ContainsKey(kvp.Key) Then Continue For
            Dim value = config(kvp.Key)
            Select Case kvp.Value
                Case GridValue.Length
                    p.Set(GuiUnits.UserUnitsToFeet(CDbl(value)))
                Case GridValue.Angle
                    p.Set(GuiUnits.DegreesToRadians(CDbl(value)))
                Case GridValue.Count
                    p.Set(CInt(value))
                Case GridValue.Flag
                    p.Set(If(CBool(value), 1, 0))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The Roof_ values DialogConfigGrid offers its locked fields, read from the grid's roof
    ''' lines, as its text boxes show them. A hip end's ridge starts where its hips meet, measured
    ''' from the edge of the end overhang.
    ''' </summary>
    Private Shared Sub ReadRoofValues(grid As Element, roof As FootPrintRoof, config As Dictionary(Of String, Object))
        Dim info = Function(name As String) As MyRoof.ModelCurveInfo
                       Dim line = GridLine(grid, name)
                       Return If(line Is Nothing, New MyRoof.ModelCurveInfo, MyRoof.GetModelLineInfo(roof.Document.Application, roof, line, False))
                   End Function
        Dim length = Function(feet As Double) GuiUnits.SystemUnitsToUserUnitsFormat(feet, MyUnitType.Length, MyUnitSystem.Project)
        Dim angle = Function(radians As Double) GuiUnits.SystemUnitsToUserUnitsFormat(radians, MyUnitType.Angle, MyUnitSystem.Project)
        Dim lineEnd = info("LineEnd")
        Dim lineLeft = info("LineLeft")
        Dim lineValley = info("LineValley")
        config("Roof_RoofWidth") = length(lineEnd.Length)
        config("Roof_SidePitch") = angle(lineLeft.SlopeAngle)
        config("Roof_EndPitch") = angle(lineEnd.SlopeAngle)
        config("Roof_ValleyPitch") = angle(lineValley.SlopeAngle)
        config("Roof_SideOverhang") = length(lineLeft.Overhang)
        config("Roof_EndOverhang") = length(lineEnd.Overhang)
        config("Roof_ValleyOverhang") = length(lineValley.Overhang)
        config("Roof_Offset") = length(MyRoof.GetOffsetFromBase(roof))
        config("Roof_LeftLineLength") = length(lineLeft.Length)
        config("Roof_RightLineLength") = length(info("LineRight").Length)
        Dim ridge = 0.0
        If lineEnd.SlopeAngle > 0 AndAlso lineLeft.SlopeAngle > 0 Then
            ridge = lineEnd.Length / 2 * Math.Tan(lineLeft.SlopeAngle) / Math.Tan(lineEnd.SlopeAngle) + lineEnd.Overhang
        End If
        config("Roof_LeftRidge") = length(ridge)
        config("Roof_RightRidge") = length(ridge)
        config("Roof_NotWallLines") = Not lineLeft.CreatedByPickWalls
    End Sub

    ''' <summary>
    ''' DialogConfigGrid's update from the roof: each locked value takes the roof's, a formed ridge
    ''' is measured from the wall, and a locked heel is the roof's offset from its base (taken to
    ''' the top faces when the grid is set to them). A locked width is the roof's with both
    ''' overhangs, as the dialog stores it: the end overhangs of a hip end, else the side ones.
    ''' </summary>
    Friend Shared Sub UpdateGridFromRoof(config As Dictionary(Of String, Object), roof As FootPrintRoof, ByVal sEndType As String)
        config("UpdateFromRoof") = True
        For Each name In {"SidePitch", "EndPitch", "ValleyPitch", "SideOverhang", "EndOverhang", "ValleyOverhang", "Offset", "LeftLineLength", "RightLineLength"}
            If CBool(config("Locked_" & name)) Then config(name) = config("Roof_" & name)
        Next
        If CBool(config("Locked_RoofWidth")) Then
            Dim sOverhang As String = "SideOverhang"
            If sEndType = "Hip End" Then sOverhang = "EndOverhang"
            config("Width") = (CDbl(config("Roof_RoofWidth")) + CDbl(config(sOverhang)) * 2).ToString()
        End If
        For Each side In {"Left", "Right"}
            If CBool(config("Locked_" & side & "Ridge")) AndAlso CBool(config("Form" & side & "Ridge")) Then
                Dim ridge = CDbl(config("Roof_" & side & "Ridge"))
                config(side & "Ridge") = If(ridge > 0.001, ridge - CDbl(config("EndOverhang")), ridge).ToString()
            End If
        Next
        If CBool(config("Locked_HeelHeight")) Then
            Dim heel = MyRoof.GetOffsetFromBase(roof)
            If CBool(config("RoofTopFaces")) Then heel = DialogConfigGrid.RecalculateHeelTopFaces(heel, MyRoof.GetThickness(roof), GuiUnits.DegreesToRadians(CDbl(config("SidePitch"))))
            config("HeelHeight") = GuiUnits.SystemUnitsToUserUnitsFormat(heel, MyUnitType.Length, MyUnitSystem.Project)
        End If
    End Sub

    ''' <summary>
    ''' A truss of a grid's layout: its group, span line and parameters.
    ''' </summary>
    Friend Class TrussPlacement
        Public Group As String
        Public Start As XYZ
        Public [End] As XYZ
        Public Values As Dictionary(Of String, Object)
    End Class

    ''' <summary>
    ''' The trusses of a grid, laid out from its parameters and its type. They span the grid's
    ''' line and step from it along its left, at the spacing, up to the shorter of the side
    ''' lengths; the first and the last sit half a truss width in. A gable end has gable trusses
    ''' there. A hip end has them at the type's set back, as hip girders when the type has them,
    ''' then hip end trusses with a flat top (SetBack: the distance from the end) up to where the
    ''' hips meet the ridge, and, when the type has jack trusses, end jacks from the end wall to the
    ''' first truss or the hip and side jacks from each side wall to the hip.
    ''' </summary>
    Friend Shared Function GridLayout(grid As FamilyInstance) As List(Of TrussPlacement)
        Dim layout As New List(Of TrussPlacement)
        Dim p = ReadParameters(grid)
        Dim gridType = grid.Symbol
        Dim line = CType(CType(grid.Location, LocationCurve).Curve, Line)
        Dim width = line.Length
        Dim length = {CDbl(p("LeftLineLength")), CDbl(p("RightLineLength"))}.Where(Function(l) l > 0).DefaultIfEmpty(0).Min()
        Dim spacing = CDbl(p("Spacing"))
        Dim sidePitch = CDbl(p("SidePitch"))
        Dim endPitch = CDbl(p("EndPitch"))
        Dim half = gridType.LookupParameter("Truss b").AsDouble() / 2
        Dim hip = MyTrussGrid.GetTypeEndType(gridType) = "Hip End" AndAlso endPitch > 0 AndAlso sidePitch > 0
        Dim first = If(hip, Math.Max(gridType.LookupParameter("Set Back").AsDouble(), half), half)
        If length <= 2 * first OrElse spacing <= 0 Then Return layout
        Dim ridgeStart = If(hip, width / 2 * Math.Tan(sidePitch) / Math.Tan(endPitch), 0)

        Dim add = Sub(group As String, start As XYZ, [end] As XYZ, pitch As Double, overhang As Double, setBack As Double)
                        layout.Add(New TrussPlacement With {.Group = group, .Start = start, .End = [end], .Values = New Dictionary(Of String, Object) From {
                            {"PitchLeft", pitch}, {"PitchRight", pitch}, {"HeelHeight", p("HeelHeight")}, {"OverhangStart", overhang},
                            {"OverhangEnd", overhang}, {"SetBack", setBack}, {"Grid", grid.Id}}})
                    End Sub

        Dim e = line.Direction
        Dim d = New XYZ(-e.Y, e.X, 0)
        Dim positions As New List(Of Double)
        Dim t = first
        While t < length - first - 2 * half
            positions.Add(t)
            t += spacing
        End While
        positions.Add(length - first)
        For Each position In positions
            Dim fromEnd = Math.Min(position, length - position)
            Dim group = "Common"
            If Not hip AndAlso fromEnd <= first + 0.000001 Then
                group = "Gable"
            ElseIf hip AndAlso fromEnd <= first + 0.000001 Then
                group = If(MyTrussGrid.HipGirder(gridType), "HipGirder", "HipEnd")
            ElseIf hip AndAlso fromEnd < ridgeStart Then
                group = "HipEnd"
            End If
            add(group, line.Origin + d * position, line.Origin + e * width + d * position, sidePitch, CDbl(p("SideOverhang")), If(group = "Common", 0, fromEnd))
        Next

        If hip AndAlso gridType.LookupParameter("Jack Truss").AsInteger() <> 0 Then
            ' Each end in turn: its left corner, the way along it and the way in.
            For Each corner In {New XYZ() {line.Origin, e, d}, New XYZ() {line.Origin + e * width + d * length, -e, -d}}
                Dim u = spacing
                While u < width - half
                    Dim reach = Math.Min(first - half, Math.Min(u, width - u) * Math.Tan(sidePitch) / Math.Tan(endPitch))
                    Dim start = corner(0) + corner(1) * u
                    If reach > half Then add("Jack", start, start + corner(2) * reach, endPitch, CDbl(p("EndOverhang")), 0)
                    u += spacing
                End While
                Dim s = spacing
                While s < first - half
                    Dim reach = Math.Min(width / 2, s * Math.Tan(endPitch) / Math.Tan(sidePitch))
                    Dim left = corner(0) + corner(2) * s
                    Dim right = left + corner(1) * width
                    add("Jack", left, left + corner(1) * reach, sidePitch, CDbl(p("SideOverhang")), 0)
                    add("Jack", right, right - corner(1) * reach, sidePitch, CDbl(p("SideOverhang")), 0)
                    s += spacing
                End While
            Next
        End If
        Return layout
    End Function

    ''' <summary>
    ''' Replaces the grid's trusses of the groups given by those of its layout, each group of the
    ''' type given for it.
    ''' </summary>
    Friend Shared Function GenerateGridTrusses(grid As FamilyInstance, types As Dictionary(Of String, FamilySymbol)) As List(Of FamilyInstance)
        Dim doc = grid.Document
        Dim old = GridTrusses(grid).Where(Function(t) types.ContainsKey(TrussGroup(t))).Select(Function(t) t.Id).ToList()
        If old.Count > 0 Then doc.Delete(old)
        Dim level = TryCast(doc.GetElement(grid.LevelId), Level)
        Return GridLayout(grid).Where(Function(t) types.ContainsKey(t.Group)).Select(Function(t) PlaceTruss(types(t.Group), level, t.Start, t.End, t.Values)).ToList()
    End Function

#End Region

End Class
