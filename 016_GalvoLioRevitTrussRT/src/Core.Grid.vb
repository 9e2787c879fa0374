Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Truss.AssemblyTT.RT.Util
Imports Tallenex.Revit.Libs

Partial Friend Class Core

    Private Shared ReadOnly RoofLineNames As String() = {"LineEnd", "LineLeft", "LineRight", "LineValley"}

    ''' <summary>
    ''' The truss groups DialogGenerateTrusses offers.
    ''' </summary>
    Private Shared ReadOnly GenerateGroups As String() = {"Common", "HipEnd", "Jack", "HipGirder", "Gable", "Valley", "HipFrame", "JackRafter", "HipGirderRafter"}

    ''' <summary>
    ''' Inserts a 3D truss system grid on the end line of a picked roof, configured in
    ''' DialogConfigGrid, and generates its trusses. The values the roof and its attached lines give
    ''' are locked to it: the width, end pitch and overhang, offset and heel always, the side pitch
    ''' and overhang, left line and ridges with a left line, the right and valley values with their
    ''' lines.
    ''' </summary>
    Private Function InsertGrid() As Result
        If TrussTypes(m_doc).Count = 0 Then
            message = "No truss types found in model. Please run 'Load Roof Truss Families' command."
            Return Result.Failed
        End If
        Dim gridTypes = LoadGridTypes()
        If gridTypes.Count = 0 Then
            message = "No 3D truss system grid types found in model. Please run 'Load Roof Truss Families' command."
            Return Result.Failed
        End If

        Dim roof As FootPrintRoof = Nothing
        Dim lines = RoofLineNames.ToDictionary(Function(name) name, Function(name) CType(Nothing, ModelLine))
        If Not PickRoofLines(roof, lines) Then Return Result.Cancelled

        Dim gridType = gridTypes.Values.OrderBy(Function(t) t.Name).First()
        Dim grid = PlaceGrid(gridType, MyRoof.GetLevel(roof), CType(lines("LineEnd").GeometryCurve, Line), roof,
                             lines("LineEnd"), lines("LineLeft"), lines("LineRight"), lines("LineValley"))
        Dim config = ReadGrid(grid)
        For Each name In {"RoofWidth", "EndPitch", "EndOverhang", "Offset", "HeelHeight"}
            config("Locked_" & name) = True
        Next
        For Each name In {"SidePitch", "SideOverhang", "LeftLineLength", "LeftRidge", "RightRidge"}
            config("Locked_" & name) = lines("LineLeft") IsNot Nothing
        Next
        config("Locked_RightLineLength") = lines("LineRight") IsNot Nothing
        config("Locked_ValleyPitch") = lines("LineValley") IsNot Nothing
        config("Locked_ValleyOverhang") = lines("LineValley") IsNot Nothing

        Dim dlg As New DialogConfigGrid(gridTypes, config, gridType, False, GridTrussMode(gridType), False, True, roof)
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        grid.ChangeTypeId(dlg.m_GridType.Id)
        WriteGrid(grid, dlg.m_config)
        Return GenerateTrusses(grid)
    End Function

    ''' <summary>
    ''' Changes the picked grid in DialogConfigGrid (with its hip and jack settings) and lays its
    ''' trusses out again.
    ''' </summary>
    Private Function ModifyGrid() As Result
        Dim grid = CType(PickOne(AddressOf IsGrid, "Pick a 3D truss system grid"), FamilyInstance)
        If grid Is Nothing Then Return Result.Cancelled
        Dim config = ReadGridSystem(grid)
        Dim dlg As New DialogConfigGrid(LoadGridTypes(), config, grid.Symbol, True, GridTrussMode(grid.Symbol), False, False, GridRoof(grid))
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        grid.ChangeTypeId(dlg.m_GridType.Id)
        WriteGrid(grid, dlg.m_config)
        RegenerateGridTrusses(grid)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Changes the truss system of the picked grid in DialogModifyTrussSystem: its system type and
    ''' hip girder and jack trusses choose its grid type (made when the model has none such yet),
    ''' the rest are the grid's values. Its trusses are laid out again.
    ''' </summary>
    Private Function ModifyTrussSystem() As Result
        Dim grid = CType(PickOne(AddressOf IsGrid, "Pick a 3D truss system grid"), FamilyInstance)
        If grid Is Nothing Then Return Result.Cancelled
        Dim config = ReadGridSystem(grid)
        Dim dlg As New DialogModifyTrussSystem(MyTrussGrid.GetGroupList(), config)
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        config = dlg.m_config

        Dim worker As New DialogTrussDesignSettingsWorker(uiApp, FAMILY_GRID_LEFTPART, "B")
        worker.LoadGridTypes()
        worker.LoadTopChords()
        Dim info = worker.GetGridTypeInfo(grid.Symbol.Name)
        info.SystemType = CStr(config("group"))
        info.HipGirderTrusses = CBool(config("HipGirderTrusses"))
        info.JackTrusses = CBool(config("JackTrusses"))
        Dim name = worker.ComposeGridTypeName(info, info.IsRotated)
        If Not worker.GridTypeAlreadyExists(name) Then worker.CreateGridType(name, info)
        grid.ChangeTypeId(LoadGridTypes()(name).Id)
        WriteGrid(grid, config)
        RegenerateGridTrusses(grid)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Generates the grid's trusses of the groups and types chosen in DialogGenerateTrusses. Each
    ''' group of the grid's layout that the model has truss types for is offered, with the type
    ''' its trusses have (or the group's first) chosen.
    ''' </summary>
    Private Function GenerateTrusses(grid As FamilyInstance) As Result
        Dim names As New Dictionary(Of String, List(Of String))
        Dim byName As New Dictionary(Of String, FamilySymbol)
        For Each family In TrussTypes(m_doc)
            Dim group = MyTrussTrussB.GetTypeGroup(family.Key)
            If Not names.ContainsKey(group) Then names(group) = New List(Of String)
            For Each type In family.Value
                names(group).Add(family.Key & ": " & type.Key)
                byName(family.Key & ": " & type.Key) = type.Value
            Next
        Next
        Dim groups = GridLayout(grid).Select(Function(t) t.Group).Distinct().ToList()
        Dim chosen = LayoutTrussTypes(grid)

        Dim key = LastValuesKey
        Dim gridType = grid.Symbol
        Dim config As New Dictionary(Of String, Object) From {
            {"TrussSystemName", gridType.Name}, {"TopChordB", GuiUnits.FeetToUserUnits(gridType.LookupParameter("Truss b").AsDouble())},
            {"TopChordH", GuiUnits.FeetToUserUnits(gridType.LookupParameter("Top Chord h").AsDouble())}, {"SetBack", GuiUnits.FeetToUserUnits(gridType.LookupParameter("Set Back").AsDouble())},
            {"Span", GuiUnits.FeetToUserUnits(grid.LookupParameter("Width").AsDouble())}, {"CopingDistance", 0.0},
            {"Cantilever", MyConfigReg.LoadLastValue(key, "GenConfigCantilivered", CoreConst.Cantilivered_Truss)}, {"NoPitch", False},
            {"GenerateJacksOnLeft", True}, {"GenerateJacksOnRight", True},
            {"UpdateFromRoof", MyConfigReg.LoadLastValue(key, "GenConfigUpdateFromRoof", CoreConst.Update_From_Roof_Default)},
            {"UpdateConnections", MyConfigReg.LoadLastValue(key, "GenConfigUpdateConnections", CoreConst.Update_Truss_Connections)},
            {"CopeTrusses", DialogTrussDesignSettings.GetCopeTrussesByParams() <> 0}, {"CutTrussElements", CoreConst.Update_Truss_Elements},
            {"LengthenTrusses", MyConfigReg.LoadLastValue(key, "GenConfigLengthenTrusses", CoreConst.Update_Truss_Elements)}}
        For Each group In GenerateGroups
            config("Generate" & group) = chosen.ContainsKey(group)
            config("TrussType" & group) = If(chosen.ContainsKey(group), chosen(group).FamilyName & ": " & chosen(group).Name, "")
        Next

        Dim dlg As New DialogGenerateTrusses(config, names, groups, groups.Where(Function(g) Not names.ContainsKey(g)).ToList(), uiApp, True, False, "B")
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled

        Dim types = GenerateGroups.Where(Function(g) CBool(config("Generate" & g))).ToDictionary(Function(g) g, Function(g) byName(CStr(config("TrussType" & g))))
        Dim generated = GenerateGridTrusses(grid, types)
        Dim line = CType(CType(grid.Location, LocationCurve).Curve, Line)
        For Each item In generated.Where(Function(t) TrussGroup(t) = "Jack").ToList()
            Dim along = (SpanLine(item).GetEndPoint(0) - line.Origin).DotProduct(line.Direction)
            If (along < 0.001 AndAlso Not CBool(config("GenerateJacksOnLeft"))) OrElse (along > line.Length - 0.001 AndAlso Not CBool(config("GenerateJacksOnRight"))) Then
                m_doc.Delete(item.Id)
                generated.Remove(item)
            End If
        Next
        For Each item In generated
            item.LookupParameter("Cantilever")?.Set(If(CBool(config("Cantilever")), 1, 0))
        Next
        ' Each truss takes the roof's values over it, then the pitch 0 and the coping asked for; the
        ' coping distance comes back from the dialog in feet.
        For Each oTruss As FamilyInstance In generated
            If CBool(config("UpdateFromRoof")) Then UpdateFromRoofOver(oTruss)
            Dim dicValues As New Dictionary(Of String, Object)
            If CBool(config("NoPitch")) Then
                dicValues("PitchLeft") = 0.0
                dicValues("PitchRight") = 0.0
            End If
            If CBool(config("CopeTrusses")) Then
                dicValues("CopeTruss") = True
                dicValues("CopingDistance") = config("CopingDistance")
            End If
            WriteParameters(oTruss, dicValues)
        Next
        If CBool(config("UpdateConnections")) Then
            ConnectTrusses(generated, CBool(config("CutTrussElements")), CBool(config("LengthenTrusses")))
        End If
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Lays the grid's trusses out again, each group with the type it had (a group new to the
    ''' layout with its first type); the trusses of a group the layout no longer has go.
    ''' </summary>
    Private Sub RegenerateGridTrusses(ByVal grid As FamilyInstance)
        Dim dicTypes As Dictionary(Of String, FamilySymbol) = LayoutTrussTypes(grid)
        Dim lstDropped As New List(Of ElementId)
        For Each oTruss As FamilyInstance In GridTrusses(grid)
            If Not dicTypes.ContainsKey(TrussGroup(oTruss)) Then lstDropped.Add(oTruss.Id)
        Next
        If lstDropped.Count > 0 Then m_doc.Delete(lstDropped)
        Dim generated = GenerateGridTrusses(grid, dicTypes)
        If CBool(MyConfigReg.LoadLastValue(LastValuesKey, "GenConfigUpdateConnections", CoreConst.Update_Truss_Connections)) Then
            ConnectTrusses(generated, True, True)
        End If
    End Sub

    ''' <summary>
    ''' For each truss group of the grid's layout that the model has types for: the type of the
    ''' grid's trusses of that group, else the group's first.
    ''' </summary>
    Private Function LayoutTrussTypes(grid As FamilyInstance) As Dictionary(Of String, FamilySymbol)
        Dim had = GridTrusses(grid).GroupBy(AddressOf TrussGroup).ToDictionary(Function(g) g.Key, Function(g) g.First().Symbol)
        Dim types As New Dictionary(Of String, FamilySymbol)
        For Each group In GridLayout(grid).Select(Function(t) t.Group).Distinct()
            If had.ContainsKey(group) Then
                types(group) = had(group)
            Else
                Dim first = TrussTypes(m_doc).Where(Function(f) MyTrussTrussB.GetTypeGroup(f.Key) = group).OrderBy(Function(f) f.Key) _
                    .SelectMany(Function(f) f.Value.OrderBy(Function(t) t.Key).Select(Function(t) t.Value)).FirstOrDefault()
                If first IsNot Nothing Then types(group) = first
            End If
        Next
        Return types
    End Function

    ''' <summary>
    ''' The grid's values with those of its type DialogModifyTrussSystem shows, and the side jack
    ''' offset its layout takes (the spacing) as DialogConfigGridHip shows it.
    ''' </summary>
    Private Shared Function ReadGridSystem(grid As FamilyInstance) As Dictionary(Of String, Object)
        Dim config = ReadGrid(grid)
        config("group") = grid.Symbol.LookupParameter("System Type").AsString()
        config("EndType") = MyTrussGrid.GetTypeEndType(grid.Symbol)
        config("HipGirderTrusses") = MyTrussGrid.HipGirder(grid.Symbol)
        config("JackTrusses") = grid.Symbol.LookupParameter("Jack Truss").AsInteger() <> 0
        config("JackOffsetCalculated") = config("Spacing")
        Return config
    End Function

    ''' <summary>
    ''' Grid type name -&gt; grid type.
    ''' </summary>
    Private Function LoadGridTypes() As Dictionary(Of String, FamilySymbol)
        Return New FilteredElementCollector(m_doc).OfClass(GetType(FamilySymbol)).Cast(Of FamilySymbol)() _
            .Where(Function(s) s.FamilyName.StartsWith(FAMILY_GRID_LEFTPART)).ToDictionary(Function(s) s.Name)
    End Function

    ''' <summary>
    ''' DialogConfigGrid's truss mode: "T" for a grid type with jack trusses, else "G".
    ''' </summary>
    Private Shared Function GridTrussMode(gridType As FamilySymbol) As String
        Return If(gridType.LookupParameter("Jack Truss").AsInteger() <> 0, "T", "G")
    End Function

    ''' <summary>
    ''' Lets the user attach a footprint roof and its end, left, right and valley lines through
    ''' DialogPickRoofLines: each action the dialog returns (Yes) is carried out and the dialog is
    ''' shown again, with the line just shown marked. A new end line brings the left and right
    ''' lines that meet it, where none are attached. False on Cancel.
    ''' </summary>
    Private Function PickRoofLines(ByRef roof As FootPrintRoof, lines As Dictionary(Of String, ModelLine)) As Boolean
        Dim uiDoc = uiApp.ActiveUIDocument
        Dim calculated = False
        Dim shown = ""
        Do
            Dim dlg As New DialogPickRoofLines(True, calculated, uiApp.Application, roof, lines("LineEnd"), lines("LineLeft"), lines("LineRight"), lines("LineValley"),
                                               shown = "LineEnd", shown = "LineLeft", shown = "LineRight", shown = "LineValley")
            Dim answer = dlg.ShowDialog()
            If answer = DialogResult.OK Then Return True
            If answer <> DialogResult.Yes Then Return False
            shown = ""
            Dim current = roof
            Select Case dlg.action
                Case "Pick"
                    If dlg.what = "Roof" Then
                        Dim picked = CType(PickOne(Function(e) TypeOf e Is FootPrintRoof, "Pick a footprint roof"), FootPrintRoof)
                        If picked IsNot Nothing AndAlso (roof Is Nothing OrElse picked.Id <> roof.Id) Then
                            roof = picked
                            For Each name In RoofLineNames
                                lines(name) = Nothing
                            Next
                        End If
                    Else
                        Dim picked = CType(PickOne(Function(e) FootprintLines(current).Any(Function(l) l.Id = e.Id), "Pick a line of the roof's footprint"), ModelLine)
                        If picked IsNot Nothing Then
                            lines(dlg.what) = picked
                            If dlg.what = "LineEnd" Then
                                calculated = True
                                AdjoiningLines(roof, lines)
                            End If
                        End If
                    End If
                Case "Remove"
                    If dlg.what = "Roof" Then roof = Nothing
                    For Each name In RoofLineNames
                        If dlg.what = "Roof" OrElse dlg.what = name Then lines(name) = Nothing
                    Next
                Case "Show"
                    Dim id = If(dlg.what = "Roof", roof.Id, lines(dlg.what).Id)
                    uiDoc.ShowElements(id)
                    uiDoc.Selection.SetElementIds(New List(Of ElementId) From {id})
                    shown = dlg.what
            End Select
        Loop
    End Function

    ''' <summary>
    ''' The left and right lines not attached yet become the footprint lines that meet the end
    ''' line at its start and at its end.
    ''' </summary>
    Private Shared Sub AdjoiningLines(roof As FootPrintRoof, lines As Dictionary(Of String, ModelLine))
        Dim endLine = lines("LineEnd").GeometryCurve
        For Each line In FootprintLines(roof).Where(Function(l) l.Id <> lines("LineEnd").Id)
            Dim c = line.GeometryCurve
            Dim meets = Function(p As XYZ) c.GetEndPoint(0).IsAlmostEqualTo(p) OrElse c.GetEndPoint(1).IsAlmostEqualTo(p)
            If lines("LineLeft") Is Nothing AndAlso meets(endLine.GetEndPoint(0)) Then lines("LineLeft") = line
            If lines("LineRight") Is Nothing AndAlso meets(endLine.GetEndPoint(1)) Then lines("LineRight") = line
        Next
    End Sub

End Class
