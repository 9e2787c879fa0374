Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI.Selection
Imports GalvoLio.Truss.AssemblyTT.RT.Database
Imports GalvoLio.Truss.AssemblyTT.RT.TrussData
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

    Friend Shared Function IsTruss(ByVal element As Element) As Boolean
        Return TypeOf element Is FamilyInstance AndAlso TypeOf CType(element, FamilyInstance).Symbol Is TrussType
    End Function

    Friend Shared Function Trusses(ByVal doc As Document) As List(Of FamilyInstance)
        Dim lstTrusses As New List(Of FamilyInstance)
        For Each oElement As Element In New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance))
            If IsTruss(oElement) Then lstTrusses.Add(CType(oElement, FamilyInstance))
        Next
        Return lstTrusses
    End Function

    Friend Shared Function SpanLine(ByVal truss As FamilyInstance) As Line
        Return CType(CType(truss.Location, LocationCurve).Curve, Line)
    End Function

    Friend Shared Function TrussGroup(ByVal truss As FamilyInstance) As String
        Return MyTrussTrussB.GetTypeGroup(truss.Symbol.FamilyName)
    End Function

    ''' <summary>
    ''' Truss family name -&gt; type name -&gt; type, for the families of the truss groups.
    ''' </summary>
    Friend Shared Function TrussTypes(ByVal doc As Document) As Dictionary(Of String, Dictionary(Of String, FamilySymbol))
        Dim dicTypes As New Dictionary(Of String, FamilySymbol)
        For Each oType As FamilySymbol In New FilteredElementCollector(doc).OfClass(GetType(TrussType))
            If MyTrussTrussB.GetTypeGroup(oType.FamilyName) <> "" Then dicTypes.Add(oType.FamilyName & ": " & oType.Name, oType)
        Next
        Return MyTruss.GetTypesGroupedByFamily(dicTypes)
    End Function

    ''' <summary>
    ''' What FormModifyTruss reads of a truss type: the depth of its chords, its width and its
    ''' panels.
    ''' </summary>
    Friend Shared Function TrussTypeParameters(ByVal trussType As FamilySymbol) As Dictionary(Of String, Object)
        Dim oInfo As TrussTypeInfo = New TrussTypeChords(CType(trussType, TrussType)).GetInfo()
        Return New Dictionary(Of String, Object) From {
            {"TCH h", oInfo.TopChordH}, {"Truss b", oInfo.b}, {"BCH h", oInfo.BottomChordH}, {"Panels", CInt(MyParameter.GetValue(trussType, "Panels"))}}
    End Function

    ''' <summary>
    ''' Parameter name -&gt; value in Revit's units: Double, Integer, String or ElementId.
    ''' </summary>
    Friend Shared Function ReadParameters(ByVal element As Element) As Dictionary(Of String, Object)
        Dim dicValues As New Dictionary(Of String, Object)
        For Each oParam As Parameter In element.Parameters
            dicValues(oParam.Definition.Name) = MyParameter.GetValue(element, oParam.Definition.Name)
        Next
        Return dicValues
    End Function

    ''' <summary>
    ''' Sets each parameter the element has under a key of values; True and False become 1 and 0.
    ''' Keys the element has no parameter for are left out.
    ''' </summary>
    Friend Shared Sub WriteParameters(ByVal element As Element, ByVal values As Dictionary(Of String, Object))
        For Each kvp In values
            Dim oParam As Parameter = element.LookupParameter(kvp.Key)
            If oParam Is Nothing OrElse oParam.IsReadOnly OrElse kvp.Value Is Nothing Then Continue For
            Select Case oParam.StorageType
                Case StorageType.Double
                    oParam.Set(CDbl(kvp.Value))
                Case StorageType.Integer
                    If Not TypeOf kvp.Value Is Boolean Then
                        oParam.Set(CInt(kvp.Value))
                    ElseIf CBool(kvp.Value) Then
                        oParam.Set(1)
                    Else
                        oParam.Set(0)
                    End If
                Case StorageType.String
                    oParam.Set(CStr(kvp.Value))
                Case StorageType.ElementId
                    oParam.Set(CType(kvp.Value, ElementId))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Places a truss of the type spanning from start to end, with the parameters given.
    ''' </summary>
    Friend Shared Function PlaceTruss(ByVal trussType As FamilySymbol, ByVal level As Level, ByVal start As XYZ, ByVal [end] As XYZ, ByVal values As Dictionary(Of String, Object)) As FamilyInstance
        If Not trussType.IsActive Then trussType.Activate()
        Dim oTruss As FamilyInstance = trussType.Document.Create.NewFamilyInstance(Line.CreateBound(start, [end]), trussType, level, StructuralType.Beam)
        WriteParameters(oTruss, values)
        Return oTruss
    End Function

    ''' <summary>
    ''' Connects each truss end that bears on no wall of the roof over it to the truss it meets
    ''' within the overhang search distance: SupportedBy names that truss (none when no truss is
    ''' met), and the end moves onto its line, cut back to it when asked to cut, lengthened to it
    ''' when asked to lengthen.
    ''' </summary>
    Friend Shared Sub ConnectTrusses(ByVal connected As List(Of FamilyInstance), ByVal bCut As Boolean, ByVal bLengthen As Boolean)
        If connected.Count = 0 Then Return
        Dim oDoc As Document = connected(0).Document
        Dim lstAll As List(Of FamilyInstance) = Trusses(oDoc)
        Dim dSearch As Double = DialogTrussDesignSettings.GetMaxOverhangSearchDistance()
        For Each oTruss As FamilyInstance In connected
            Dim oLine As Line = SpanLine(oTruss)
            Dim oRoof As FootPrintRoof = RoofOver(oDoc, oLine.Evaluate(0.5, True))
            ' The start is the end that bears on a wall; a truss on walls at both ends stays.
            Dim oStart As XYZ = oLine.GetEndPoint(0)
            Dim oEnd As XYZ = oLine.GetEndPoint(1)
            If OnWall(oRoof, oEnd) Then
                If OnWall(oRoof, oStart) Then Continue For
                oStart = oLine.GetEndPoint(1)
                oEnd = oLine.GetEndPoint(0)
            End If
            Dim oDirection As XYZ = Plan(oEnd - oStart).Normalize()
            Dim oBest As FamilyInstance = Nothing
            Dim dBestAt As Double = 0.0
            For Each oOther As FamilyInstance In lstAll
                If oOther.Id = oTruss.Id Then Continue For
                Dim dAlong, dOnOther As Double
                If Not PlanCrossing(oStart, oDirection, SpanLine(oOther).GetEndPoint(0), SpanLine(oOther).GetEndPoint(1), dAlong, dOnOther) Then Continue For
                If dAlong > 0.001 AndAlso dOnOther >= -0.000001 AndAlso dOnOther <= 1.000001 AndAlso Math.Abs(dAlong - oLine.Length) <= dSearch AndAlso
                    (oBest Is Nothing OrElse Math.Abs(dAlong - oLine.Length) < Math.Abs(dBestAt - oLine.Length)) Then
                    oBest = oOther
                    dBestAt = dAlong
                End If
            Next
            If oBest IsNot Nothing AndAlso ((dBestAt < oLine.Length AndAlso bCut) OrElse (dBestAt > oLine.Length AndAlso bLengthen)) Then
                Dim oMoved As XYZ = oStart + oDirection * dBestAt + New XYZ(0, 0, oEnd.Z - oStart.Z)
                If oStart.IsAlmostEqualTo(oLine.GetEndPoint(0)) Then
                    CType(oTruss.Location, LocationCurve).Curve = Line.CreateBound(oStart, oMoved)
                Else
                    CType(oTruss.Location, LocationCurve).Curve = Line.CreateBound(oMoved, oStart)
                End If
            End If
            Dim oSupportedBy As Parameter = oTruss.LookupParameter("SupportedBy")
            If oSupportedBy IsNot Nothing Then
                If oBest Is Nothing Then
                    oSupportedBy.Set(ElementId.InvalidElementId)
                Else
                    oSupportedBy.Set(oBest.Id)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' True when the point stands on a footprint line of the roof, in plan.
    ''' </summary>
    Private Shared Function OnWall(ByVal roof As FootPrintRoof, ByVal point As XYZ) As Boolean
        If roof Is Nothing Then Return False
        For Each oLine As ModelLine In FootprintLines(roof)
            If Line.CreateBound(Plan(oLine.GeometryCurve.GetEndPoint(0)), Plan(oLine.GeometryCurve.GetEndPoint(1))).Distance(Plan(point)) < 0.001 Then Return True
        Next
        Return False
    End Function

    Friend Shared Function GridTrusses(ByVal grid As Element) As List(Of FamilyInstance)
        Dim lstTrusses As New List(Of FamilyInstance)
        For Each oTruss As FamilyInstance In Trusses(grid.Document)
            Dim oParam As Parameter = oTruss.LookupParameter("Grid")
            If oParam IsNot Nothing AndAlso oParam.AsElementId() = grid.Id Then lstTrusses.Add(oTruss)
        Next
        Return lstTrusses
    End Function

#End Region

#Region "Picks"

    ''' <summary>
    ''' Lets the user pick the elements the test passes.
    ''' </summary>
    Friend Class PickFilter
        Implements ISelectionFilter

        Private ReadOnly m_allow As Func(Of Element, Boolean)

        Public Sub New(ByVal allow As Func(Of Element, Boolean))
            m_allow = allow
        End Sub

        Public Function AllowElement(ByVal element As Element) As Boolean Implements ISelectionFilter.AllowElement
            Return m_allow(element)
        End Function

        Public Function AllowReference(ByVal reference As Reference, ByVal position As XYZ) As Boolean Implements ISelectionFilter.AllowReference
            Return False
        End Function
    End Class

    Friend Shared Function IsModelLine(ByVal element As Element) As Boolean
        Return TypeOf element Is ModelLine
    End Function

    Friend Shared Function IsFootPrintRoof(ByVal element As Element) As Boolean
        Return TypeOf element Is FootPrintRoof
    End Function

    ''' <summary>
    ''' The selected elements the test passes; when there are none, those the user picks (none
    ''' when the pick is cancelled).
    ''' </summary>
    Friend Function SelectedOrPicked(ByVal allow As Func(Of Element, Boolean), ByVal prompt As String) As List(Of Element)
        Dim oSelection As Selection = uiApp.ActiveUIDocument.Selection
        Dim lstElements As New List(Of Element)
        For Each oId As ElementId In oSelection.GetElementIds()
            Dim oElement As Element = m_doc.GetElement(oId)
            If allow(oElement) Then lstElements.Add(oElement)
        Next
        If lstElements.Count > 0 Then Return lstElements
        Try
            For Each oReference As Reference In oSelection.PickObjects(ObjectType.Element, New PickFilter(allow), prompt)
                lstElements.Add(m_doc.GetElement(oReference))
            Next
        Catch ex As Exception
            If Not TypeOf ex Is Autodesk.Revit.Exceptions.OperationCanceledException Then Throw
            lstElements.Clear()
        End Try
        Return lstElements
    End Function

    ''' <summary>
    ''' The element the user picks, Nothing when the pick is cancelled.
    ''' </summary>
    Friend Function PickOne(ByVal allow As Func(Of Element, Boolean), ByVal prompt As String) As Element
        Try
            Return m_doc.GetElement(uiApp.ActiveUIDocument.Selection.PickObject(ObjectType.Element, New PickFilter(allow), prompt))
        Catch ex As Exception
            If Not TypeOf ex Is Autodesk.Revit.Exceptions.OperationCanceledException Then Throw
            Return Nothing
        End Try
    End Function

#End Region

#Region "Roofs"

    Friend Shared Function FootprintLines(ByVal roof As FootPrintRoof) As List(Of ModelLine)
        Dim lstLines As New List(Of ModelLine)
        For Each oProfile As ModelCurveArray In roof.GetProfiles()
            For Each oCurve As Object In oProfile
                If TypeOf oCurve Is ModelLine Then lstLines.Add(CType(oCurve, ModelLine))
            Next
        Next
        Return lstLines
    End Function

    ''' <summary>
    ''' The footprint roof whose footprint holds the point in plan, Nothing when none does.
    ''' </summary>
    Friend Shared Function RoofOver(ByVal doc As Document, ByVal point As XYZ) As FootPrintRoof
        For Each oRoof As FootPrintRoof In New FilteredElementCollector(doc).OfClass(GetType(FootPrintRoof))
            Dim bInside As Boolean = False
            For Each oLine As ModelLine In FootprintLines(oRoof)
                Dim a As XYZ = oLine.GeometryCurve.GetEndPoint(0)
                Dim b As XYZ = oLine.GeometryCurve.GetEndPoint(1)
                If (a.Y > point.Y) <> (b.Y > point.Y) AndAlso point.X < a.X + (point.Y - a.Y) * (b.X - a.X) / (b.Y - a.Y) Then bInside = Not bInside
            Next
            If bInside Then Return oRoof
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The footprint line nearest the point, in plan.
    ''' </summary>
    Friend Shared Function FootprintLineAt(ByVal roof As FootPrintRoof, ByVal point As XYZ) As ModelLine
        Dim oNearest As ModelLine = Nothing
        Dim dNearest As Double = 0
        For Each oLine As ModelLine In FootprintLines(roof)
            Dim dDistance As Double = Line.CreateBound(Plan(oLine.GeometryCurve.GetEndPoint(0)), Plan(oLine.GeometryCurve.GetEndPoint(1))).Distance(Plan(point))
            If oNearest Is Nothing OrElse dDistance < dNearest Then
                oNearest = oLine
                dNearest = dDistance
            End If
        Next
        If oNearest Is Nothing Then Throw New InvalidOperationException("The roof has no footprint lines.")
        Return oNearest
    End Function

    Private Shared Function Plan(ByVal point As XYZ) As XYZ
        Return New XYZ(point.X, point.Y, 0)
    End Function

    ''' <summary>
    ''' Where the ray from origin along direction (a unit vector in plan) crosses the line through a
    ''' and b, in plan: how far along the ray, and where on a to b (0 at a, 1 at b). False when the
    ''' two are parallel.
    ''' </summary>
    Private Shared Function PlanCrossing(ByVal origin As XYZ, ByVal direction As XYZ, ByVal a As XYZ, ByVal b As XYZ, ByRef along As Double, ByRef onSegment As Double) As Boolean
        Dim s As XYZ = Plan(b) - Plan(a)
        Dim dAcross As Double = direction.X * s.Y - direction.Y * s.X
        If Math.Abs(dAcross) < 0.000001 Then Return False
        Dim w As XYZ = Plan(a) - Plan(origin)
        along = (w.X * s.Y - w.Y * s.X) / dAcross
        onSegment = (w.X * direction.Y - w.Y * direction.X) / dAcross
        Return True
    End Function

    ''' <summary>
    ''' The roof's values for a truss spanning from start to end, under the truss's keys: the pitch
    ''' and overhang of the footprint line each end bears on (the overhangs also as the defaults
    ''' FormModifyTruss falls back to) and the heel, the roof's offset from its base, taken to the
    ''' top faces when the truss is set to them.
    ''' </summary>
    Friend Shared Sub ReadRoofAtTruss(ByVal roof As FootPrintRoof, ByVal start As XYZ, ByVal [end] As XYZ, ByVal config As Dictionary(Of String, Object))
        Dim oApp As Autodesk.Revit.ApplicationServices.Application = roof.Document.Application
        Dim oLeft As MyRoof.ModelCurveInfo = MyRoof.GetModelLineInfo(oApp, roof, FootprintLineAt(roof, start), False)
        Dim oRight As MyRoof.ModelCurveInfo = MyRoof.GetModelLineInfo(oApp, roof, FootprintLineAt(roof, [end]), False)
        config("PitchLeft") = oLeft.SlopeAngle
        config("PitchRight") = oRight.SlopeAngle
        ' A jack rises from the line it starts on, at that line's pitch, whether it is a side or an
        ' end jack.
        config("PitchSide") = oLeft.SlopeAngle
        config("PitchEnd") = oLeft.SlopeAngle
        config("OverhangStart") = oLeft.Overhang
        config("OverhangEnd") = oRight.Overhang
        config("OverhangStart_Default") = oLeft.Overhang
        config("OverhangEnd_Default") = oRight.Overhang
        Dim dHeel As Double = MyRoof.GetOffsetFromBase(roof)
        If config.ContainsKey("RoofTopFaces") AndAlso CBool(config("RoofTopFaces")) Then
            dHeel = DialogConfigGrid.RecalculateHeelTopFaces(dHeel, MyRoof.GetThickness(roof), oLeft.SlopeAngle)
        End If
        config("HeelHeight") = dHeel
    End Sub

#End Region

#Region "Grids"

    Private Enum GridValue
        Length
        Angle
        Count
        Flag
    End Enum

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

    Friend Shared Function IsGrid(ByVal element As Element) As Boolean
        Return TypeOf element Is FamilyInstance AndAlso CType(element, FamilyInstance).Symbol.FamilyName.StartsWith(FAMILY_GRID_LEFTPART)
    End Function

    Friend Shared Function GridRoof(ByVal grid As Element) As FootPrintRoof
        Return TryCast(GridElement(grid, "Roof"), FootPrintRoof)
    End Function

    ''' <summary>
    ''' One of the grid's roof lines: "LineEnd", "LineLeft", "LineRight" or "LineValley".
    ''' </summary>
    Friend Shared Function GridLine(ByVal grid As Element, ByVal name As String) As ModelLine
        Return TryCast(GridElement(grid, name), ModelLine)
    End Function

    ''' <summary>
    ''' The element the grid's parameter names, Nothing when it names none.
    ''' </summary>
    Private Shared Function GridElement(ByVal grid As Element, ByVal name As String) As Element
        Dim oParam As Parameter = grid.LookupParameter(name)
        If oParam Is Nothing Then Return Nothing
        Return grid.Document.GetElement(oParam.AsElementId())
    End Function

    ''' <summary>
    ''' Places a grid of the type along the end line, turned so that its trusses step toward the
    ''' left line, with its roof and roof lines (each may be Nothing).
    ''' </summary>
    Friend Shared Function PlaceGrid(ByVal gridType As FamilySymbol, ByVal level As Level, ByVal lineEnd As Line, ByVal roof As FootPrintRoof,
                                     Optional ByVal endLine As ModelLine = Nothing, Optional ByVal leftLine As ModelLine = Nothing,
                                     Optional ByVal rightLine As ModelLine = Nothing, Optional ByVal valleyLine As ModelLine = Nothing) As FamilyInstance
        Dim e As XYZ = lineEnd.Direction
        If leftLine IsNot Nothing AndAlso (leftLine.GeometryCurve.Evaluate(0.5, True) - lineEnd.Origin).DotProduct(New XYZ(-e.Y, e.X, 0)) < 0 Then
            lineEnd = CType(lineEnd.CreateReversed(), Line)
        End If
        If Not gridType.IsActive Then gridType.Activate()
        Dim oGrid As FamilyInstance = gridType.Document.Create.NewFamilyInstance(lineEnd, gridType, level, StructuralType.NonStructural)
        WriteParameters(oGrid, New Dictionary(Of String, Object) From {
            {"Roof", IdOf(roof)}, {"LineEnd", IdOf(endLine)}, {"LineLeft", IdOf(leftLine)}, {"LineRight", IdOf(rightLine)}, {"LineValley", IdOf(valleyLine)}})
        Return oGrid
    End Function

    Private Shared Function IdOf(ByVal element As Element) As ElementId
        If element Is Nothing Then Return ElementId.InvalidElementId
        Return element.Id
    End Function

    ''' <summary>
    ''' A length in feet as the dialogs show it in user units.
    ''' </summary>
    Private Shared Function UserLength(ByVal feet As Double) As String
        Return GuiUnits.SystemUnitsToUserUnitsFormat(feet, MyUnitType.Length, MyUnitSystem.Project)
    End Function

    ''' <summary>
    ''' An angle in radians as the dialogs show it in degrees.
    ''' </summary>
    Private Shared Function UserAngle(ByVal radians As Double) As String
        Return GuiUnits.SystemUnitsToUserUnitsFormat(radians, MyUnitType.Angle, MyUnitSystem.Project)
    End Function

    ''' <summary>
    ''' The grid's values as DialogConfigGrid takes them: text in user units and flags, with
    ''' Attached_Roof and, for a grid on a roof, the roof's values.
    ''' </summary>
    Friend Shared Function ReadGrid(ByVal grid As Element) As Dictionary(Of String, Object)
        Dim config As New Dictionary(Of String, Object)
        For Each kvp In GridValues
            Dim oParam As Parameter = grid.LookupParameter(kvp.Key)
            If oParam Is Nothing Then Continue For
            Select Case kvp.Value
                Case GridValue.Length
                    config(kvp.Key) = UserLength(oParam.AsDouble())
                Case GridValue.Angle
                    config(kvp.Key) = UserAngle(oParam.AsDouble())
                Case GridValue.Count
                    config(kvp.Key) = oParam.AsInteger().ToString()
                Case GridValue.Flag
                    config(kvp.Key) = oParam.AsInteger() <> 0
            End Select
        Next
        Dim oRoof As FootPrintRoof = GridRoof(grid)
        config("Attached_Roof") = oRoof IsNot Nothing
        If oRoof IsNot Nothing Then ReadRoofValues(grid, oRoof, config)
        Return config
    End Function

    Friend Shared Sub WriteGrid(ByVal grid As Element, ByVal config As Dictionary(Of String, Object))
        For Each kvp In GridValues
            Dim oParam As Parameter = grid.LookupParameter(kvp.Key)
            If oParam Is Nothing OrElse Not config.ContainsKey(kvp.Key) Then Continue For
            Dim oValue As Object = config(kvp.Key)
            Select Case kvp.Value
                Case GridValue.Length
                    oParam.Set(GuiUnits.UserUnitsToFeet(CDbl(oValue)))
                Case GridValue.Angle
                    oParam.Set(GuiUnits.DegreesToRadians(CDbl(oValue)))
                Case GridValue.Count
                    oParam.Set(CInt(oValue))
                Case GridValue.Flag
                    If CBool(oValue) Then
                        oParam.Set(1)
                    Else
                        oParam.Set(0)
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The information of one of the grid's roof lines, empty when the grid has no such line.
    ''' </summary>
    Private Shared Function GridLineInfo(ByVal grid As Element, ByVal roof As FootPrintRoof, ByVal name As String) As MyRoof.ModelCurveInfo
        Dim oLine As ModelLine = GridLine(grid, name)
        If oLine Is Nothing Then Return New MyRoof.ModelCurveInfo
        Return MyRoof.GetModelLineInfo(roof.Document.Application, roof, oLine, False)
    End Function

    ''' <summary>
    ''' The Roof_ values DialogConfigGrid offers its locked fields, read from the grid's roof
    ''' lines, as its text boxes show them. A hip end's ridge starts where its hips meet, measured
    ''' from the edge of the end overhang.
    ''' </summary>
    Private Shared Sub ReadRoofValues(ByVal grid As Element, ByVal roof As FootPrintRoof, ByVal config As Dictionary(Of String, Object))
        Dim oLineEnd As MyRoof.ModelCurveInfo = GridLineInfo(grid, roof, "LineEnd")
        Dim oLineLeft As MyRoof.ModelCurveInfo = GridLineInfo(grid, roof, "LineLeft")
        Dim oLineValley As MyRoof.ModelCurveInfo = GridLineInfo(grid, roof, "LineValley")
        config("Roof_RoofWidth") = UserLength(oLineEnd.Length)
        config("Roof_SidePitch") = UserAngle(oLineLeft.SlopeAngle)
        config("Roof_EndPitch") = UserAngle(oLineEnd.SlopeAngle)
        config("Roof_ValleyPitch") = UserAngle(oLineValley.SlopeAngle)
        config("Roof_SideOverhang") = UserLength(oLineLeft.Overhang)
        config("Roof_EndOverhang") = UserLength(oLineEnd.Overhang)
        config("Roof_ValleyOverhang") = UserLength(oLineValley.Overhang)
        config("Roof_Offset") = UserLength(MyRoof.GetOffsetFromBase(roof))
        config("Roof_LeftLineLength") = UserLength(oLineLeft.Length)
        config("Roof_RightLineLength") = UserLength(GridLineInfo(grid, roof, "LineRight").Length)
        Dim dRidge As Double = 0.0
        If oLineEnd.SlopeAngle > 0 AndAlso oLineLeft.SlopeAngle > 0 Then
            dRidge = oLineEnd.Length / 2 * Math.Tan(oLineLeft.SlopeAngle) / Math.Tan(oLineEnd.SlopeAngle) + oLineEnd.Overhang
        End If
        config("Roof_LeftRidge") = UserLength(dRidge)
        config("Roof_RightRidge") = UserLength(dRidge)
        config("Roof_NotWallLines") = Not oLineLeft.CreatedByPickWalls
    End Sub

    ''' <summary>
    ''' DialogConfigGrid's update from the roof: each locked value takes the roof's, a formed ridge
    ''' is measured from the wall, and a locked heel is the roof's offset from its base (taken to
    ''' the top faces when the grid is set to them). A locked width is the roof's with both
    ''' overhangs, as the dialog stores it: the end overhangs of a hip end, else the side ones.
    ''' </summary>
    Friend Shared Sub UpdateGridFromRoof(ByVal config As Dictionary(Of String, Object), ByVal roof As FootPrintRoof, ByVal sEndType As String)
        config("UpdateFromRoof") = True
        For Each sName As String In {"SidePitch", "EndPitch", "ValleyPitch", "SideOverhang", "EndOverhang", "ValleyOverhang", "Offset", "LeftLineLength", "RightLineLength"}
            If CBool(config("Locked_" & sName)) Then config(sName) = config("Roof_" & sName)
        Next
        If CBool(config("Locked_RoofWidth")) Then
            Dim sOverhang As String = "SideOverhang"
            If sEndType = "Hip End" Then sOverhang = "EndOverhang"
            config("Width") = (CDbl(config("Roof_RoofWidth")) + CDbl(config(sOverhang)) * 2).ToString()
        End If
        For Each sSide As String In {"Left", "Right"}
            If CBool(config("Locked_" & sSide & "Ridge")) AndAlso CBool(config("Form" & sSide & "Ridge")) Then
                Dim dRidge As Double = CDbl(config("Roof_" & sSide & "Ridge"))
                If dRidge > 0.001 Then dRidge = dRidge - CDbl(config("EndOverhang"))
                config(sSide & "Ridge") = dRidge.ToString()
            End If
        Next
        If CBool(config("Locked_HeelHeight")) Then
            Dim dHeel As Double = MyRoof.GetOffsetFromBase(roof)
            If CBool(config("RoofTopFaces")) Then dHeel = DialogConfigGrid.RecalculateHeelTopFaces(dHeel, MyRoof.GetThickness(roof), GuiUnits.DegreesToRadians(CDbl(config("SidePitch"))))
            config("HeelHeight") = UserLength(dHeel)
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
    Friend Shared Function GridLayout(ByVal grid As FamilyInstance) As List(Of TrussPlacement)
        Dim lstLayout As New List(Of TrussPlacement)
        Dim dicParams As Dictionary(Of String, Object) = ReadParameters(grid)
        Dim oGridType As FamilySymbol = grid.Symbol
        Dim oLine As Line = CType(CType(grid.Location, LocationCurve).Curve, Line)
        Dim dWidth As Double = oLine.Length
        ' The shorter side length that is set, 0 when neither is.
        Dim dLength As Double = 0
        For Each dSide As Double In {CDbl(dicParams("LeftLineLength")), CDbl(dicParams("RightLineLength"))}
            If dSide > 0 AndAlso (dLength = 0 OrElse dSide < dLength) Then dLength = dSide
        Next
        Dim dSpacing As Double = CDbl(dicParams("Spacing"))
        Dim dSidePitch As Double = CDbl(dicParams("SidePitch"))
        Dim dEndPitch As Double = CDbl(dicParams("EndPitch"))
        Dim dSideOverhang As Double = CDbl(dicParams("SideOverhang"))
        Dim dEndOverhang As Double = CDbl(dicParams("EndOverhang"))
        Dim oHeel As Object = dicParams("HeelHeight")
        Dim dHalf As Double = oGridType.LookupParameter("Truss b").AsDouble() / 2
        Dim bHip As Boolean = MyTrussGrid.GetTypeEndType(oGridType) = "Hip End" AndAlso dEndPitch > 0 AndAlso dSidePitch > 0
        Dim dFirst As Double = dHalf
        If bHip Then dFirst = Math.Max(oGridType.LookupParameter("Set Back").AsDouble(), dHalf)
        If dLength <= 2 * dFirst OrElse dSpacing <= 0 Then Return lstLayout
        Dim dRidgeStart As Double = 0
        If bHip Then dRidgeStart = dWidth / 2 * Math.Tan(dSidePitch) / Math.Tan(dEndPitch)

        Dim e As XYZ = oLine.Direction
        Dim d As XYZ = New XYZ(-e.Y, e.X, 0)
        Dim lstPositions As New List(Of Double)
        Dim t As Double = dFirst
        While t < dLength - dFirst - 2 * dHalf
            lstPositions.Add(t)
            t += dSpacing
        End While
        lstPositions.Add(dLength - dFirst)
        For Each dPosition As Double In lstPositions
            Dim dFromEnd As Double = Math.Min(dPosition, dLength - dPosition)
            Dim sGroup As String = "Common"
            If Not bHip AndAlso dFromEnd <= dFirst + 0.000001 Then
                sGroup = "Gable"
            ElseIf bHip AndAlso dFromEnd <= dFirst + 0.000001 Then
                sGroup = "HipEnd"
                If MyTrussGrid.HipGirder(oGridType) Then sGroup = "HipGirder"
            ElseIf bHip AndAlso dFromEnd < dRidgeStart Then
                sGroup = "HipEnd"
            End If
            Dim dSetBack As Double = dFromEnd
            If sGroup = "Common" Then dSetBack = 0
            lstLayout.Add(Placement(sGroup, oLine.Origin + d * dPosition, oLine.Origin + e * dWidth + d * dPosition, dSidePitch, oHeel, dSideOverhang, dSetBack, grid.Id))
        Next

        If bHip AndAlso oGridType.LookupParameter("Jack Truss").AsInteger() <> 0 Then
            ' Each end in turn: its left corner, the way along it and the way in.
            For Each oCorner As XYZ() In New XYZ()() {New XYZ() {oLine.Origin, e, d}, New XYZ() {oLine.Origin + e * dWidth + d * dLength, -e, -d}}
                Dim u As Double = dSpacing
                While u < dWidth - dHalf
                    Dim dReach As Double = Math.Min(dFirst - dHalf, Math.Min(u, dWidth - u) * Math.Tan(dSidePitch) / Math.Tan(dEndPitch))
                    Dim oStart As XYZ = oCorner(0) + oCorner(1) * u
                    If dReach > dHalf Then lstLayout.Add(Placement("Jack", oStart, oStart + oCorner(2) * dReach, dEndPitch, oHeel, dEndOverhang, 0, grid.Id))
                    u += dSpacing
                End While
                Dim s As Double = dSpacing
                While s < dFirst - dHalf
                    Dim dReach As Double = Math.Min(dWidth / 2, s * Math.Tan(dEndPitch) / Math.Tan(dSidePitch))
                    Dim oLeft As XYZ = oCorner(0) + oCorner(2) * s
                    Dim oRight As XYZ = oLeft + oCorner(1) * dWidth
                    lstLayout.Add(Placement("Jack", oLeft, oLeft + oCorner(1) * dReach, dSidePitch, oHeel, dSideOverhang, 0, grid.Id))
                    lstLayout.Add(Placement("Jack", oRight, oRight - oCorner(1) * dReach, dSidePitch, oHeel, dSideOverhang, 0, grid.Id))
                    s += dSpacing
                End While
            Next
        End If
        Return lstLayout
    End Function

    ''' <summary>
    ''' A truss of a grid's layout, with both pitches and both overhangs alike.
    ''' </summary>
    Private Shared Function Placement(ByVal group As String, ByVal start As XYZ, ByVal [end] As XYZ, ByVal pitch As Double, ByVal heel As Object,
                                      ByVal overhang As Double, ByVal setBack As Double, ByVal gridId As ElementId) As TrussPlacement
        Dim oPlacement As New TrussPlacement
        oPlacement.Group = group
        oPlacement.Start = start
        oPlacement.End = [end]
        oPlacement.Values = New Dictionary(Of String, Object) From {
            {"PitchLeft", pitch}, {"PitchRight", pitch}, {"HeelHeight", heel}, {"OverhangStart", overhang},
            {"OverhangEnd", overhang}, {"SetBack", setBack}, {"Grid", gridId}}
        Return oPlacement
    End Function

    ''' <summary>
    ''' Replaces the grid's trusses of the groups given by those of its layout, each group of the
    ''' type given for it.
    ''' </summary>
    Friend Shared Function GenerateGridTrusses(ByVal grid As FamilyInstance, ByVal types As Dictionary(Of String, FamilySymbol)) As List(Of FamilyInstance)
        Dim oDoc As Document = grid.Document
        Dim lstOld As New List(Of ElementId)
        For Each oTruss As FamilyInstance In GridTrusses(grid)
            If types.ContainsKey(TrussGroup(oTruss)) Then lstOld.Add(oTruss.Id)
        Next
        If lstOld.Count > 0 Then oDoc.Delete(lstOld)
        Dim oLevel As Level = TryCast(oDoc.GetElement(grid.LevelId), Level)
        Dim lstPlaced As New List(Of FamilyInstance)
        For Each oPlacement As TrussPlacement In GridLayout(grid)
            If types.ContainsKey(oPlacement.Group) Then lstPlaced.Add(PlaceTruss(types(oPlacement.Group), oLevel, oPlacement.Start, oPlacement.End, oPlacement.Values))
        Next
        Return lstPlaced
    End Function

#End Region

End Class
