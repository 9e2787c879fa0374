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
        Dim dicGridTypes As Dictionary(Of String, FamilySymbol) = LoadGridTypes()
        If dicGridTypes.Count = 0 Then
            message = "No 3D truss system grid types found in model. Please run 'Load Roof Truss Families' command."
            Return Result.Failed
        End If

        Dim oRoof As FootPrintRoof = Nothing
        Dim dicLines As New Dictionary(Of String, ModelLine)
        For Each sName As String In RoofLineNames
            dicLines(sName) = Nothing
        Next
        If Not PickRoofLines(oRoof, dicLines) Then Return Result.Cancelled

        ' The grid type first by name.
        Dim oGridType As FamilySymbol = Nothing
        For Each oType As FamilySymbol In dicGridTypes.Values
            If oGridType Is Nothing OrElse String.Compare(oType.Name, oGridType.Name) < 0 Then oGridType = oType
        Next
        Dim oGrid As FamilyInstance = PlaceGrid(oGridType, MyRoof.GetLevel(oRoof), CType(dicLines("LineEnd").GeometryCurve, Line), oRoof,
                                                dicLines("LineEnd"), dicLines("LineLeft"), dicLines("LineRight"), dicLines("LineValley"))
        Dim config As Dictionary(Of String, Object) = ReadGrid(oGrid)
        For Each sName As String In {"RoofWidth", "EndPitch", "EndOverhang", "Offset", "HeelHeight"}
            config("Locked_" & sName) = True
        Next
        For Each sName As String In {"SidePitch", "SideOverhang", "LeftLineLength", "LeftRidge", "RightRidge"}
            config("Locked_" & sName) = dicLines("LineLeft") IsNot Nothing
        Next
        config("Locked_RightLineLength") = dicLines("LineRight") IsNot Nothing
        config("Locked_ValleyPitch") = dicLines("LineValley") IsNot Nothing
        config("Locked_ValleyOverhang") = dicLines("LineValley") IsNot Nothing

        Dim dlg As New DialogConfigGrid(dicGridTypes, config, oGridType, False, GridTrussMode(oGridType), False, True, oRoof)
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        oGrid.ChangeTypeId(dlg.m_GridType.Id)
        WriteGrid(oGrid, dlg.m_config)
        Return GenerateTrusses(oGrid)
    End Function

    ''' <summary>
    ''' Changes the picked grid in DialogConfigGrid (with its hip and jack settings) and lays its
    ''' trusses out again.
    ''' </summary>
    Private Function ModifyGrid() As Result
        Dim oGrid As FamilyInstance = CType(PickOne(AddressOf IsGrid, "Pick a 3D truss system grid"), FamilyInstance)
        If oGrid Is Nothing Then Return Result.Cancelled
        Dim config As Dictionary(Of String, Object) = ReadGridSystem(oGrid)
        Dim dlg As New DialogConfigGrid(LoadGridTypes(), config, oGrid.Symbol, True, GridTrussMode(oGrid.Symbol), False, False, GridRoof(oGrid))
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        oGrid.ChangeTypeId(dlg.m_GridType.Id)
        WriteGrid(oGrid, dlg.m_config)
        RegenerateGridTrusses(oGrid)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Changes the truss system of the picked grid in DialogModifyTrussSystem: its system type and
    ''' hip girder and jack trusses choose its grid type (made when the model has none such yet),
    ''' the rest are the grid's values. Its trusses are laid out again.
    ''' </summary>
    Private Function ModifyTrussSystem() As Result
        Dim oGrid As FamilyInstance = CType(PickOne(AddressOf IsGrid, "Pick a 3D truss system grid"), FamilyInstance)
        If oGrid Is Nothing Then Return Result.Cancelled
        Dim config As Dictionary(Of String, Object) = ReadGridSystem(oGrid)
        Dim dlg As New DialogModifyTrussSystem(MyTrussGrid.GetGroupList(), config)
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
        config = dlg.m_config

        Dim worker As New DialogTrussDesignSettingsWorker(uiApp, FAMILY_GRID_LEFTPART, "B")
        worker.LoadGridTypes()
        worker.LoadTopChords()
        Dim oInfo As MyTrussGrid.GridTypeInfo = worker.GetGridTypeInfo(oGrid.Symbol.Name)
        oInfo.SystemType = CStr(config("group"))
        oInfo.HipGirderTrusses = CBool(config("HipGirderTrusses"))
        oInfo.JackTrusses = CBool(config("JackTrusses"))
        Dim sName As String = worker.ComposeGridTypeName(oInfo, oInfo.IsRotated)
        If Not worker.GridTypeAlreadyExists(sName) Then worker.CreateGridType(sName, oInfo)
        oGrid.ChangeTypeId(LoadGridTypes()(sName).Id)
        WriteGrid(oGrid, config)
        RegenerateGridTrusses(oGrid)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Generates the grid's trusses of the groups and types chosen in DialogGenerateTrusses. Each
    ''' group of the grid's layout that the model has truss types for is offered, with the type
    ''' its trusses have (or the group's first) chosen.
    ''' </summary>
    Private Function GenerateTrusses(ByVal grid As FamilyInstance) As Result
        ' Group -> "family: type" names, and the type of each name.
        Dim dicNames As New Dictionary(Of String, List(Of String))
        Dim dicByName As New Dictionary(Of String, FamilySymbol)
        For Each kvpFamily In TrussTypes(m_doc)
            Dim sGroup As String = MyTrussTrussB.GetTypeGroup(kvpFamily.Key)
            If Not dicNames.ContainsKey(sGroup) Then dicNames(sGroup) = New List(Of String)
            For Each kvpType In kvpFamily.Value
                dicNames(sGroup).Add(kvpFamily.Key & ": " & kvpType.Key)
                dicByName(kvpFamily.Key & ": " & kvpType.Key) = kvpType.Value
            Next
        Next
        Dim lstGroups As List(Of String) = LayoutGroups(grid)
        Dim lstDisabled As New List(Of String)
        For Each sGroup As String In lstGroups
            If Not dicNames.ContainsKey(sGroup) Then lstDisabled.Add(sGroup)
        Next
        Dim dicChosen As Dictionary(Of String, FamilySymbol) = LayoutTrussTypes(grid)

        Dim oGridType As FamilySymbol = grid.Symbol
        Dim config As Dictionary(Of String, Object) = SavedFinishConfig()
        For Each kvp In New Dictionary(Of String, Object) From {
            {"TrussSystemName", oGridType.Name}, {"TopChordB", GuiUnits.FeetToUserUnits(oGridType.LookupParameter("Truss b").AsDouble())},
            {"TopChordH", GuiUnits.FeetToUserUnits(oGridType.LookupParameter("Top Chord h").AsDouble())}, {"SetBack", GuiUnits.FeetToUserUnits(oGridType.LookupParameter("Set Back").AsDouble())},
            {"Span", GuiUnits.FeetToUserUnits(grid.LookupParameter("Width").AsDouble())}, {"NoPitch", False},
            {"GenerateJacksOnLeft", True}, {"GenerateJacksOnRight", True}}
            config(kvp.Key) = kvp.Value
        Next
        For Each sGroup As String In GenerateGroups
            config("Generate" & sGroup) = dicChosen.ContainsKey(sGroup)
            config("TrussType" & sGroup) = ""
            If dicChosen.ContainsKey(sGroup) Then config("TrussType" & sGroup) = dicChosen(sGroup).FamilyName & ": " & dicChosen(sGroup).Name
        Next

        Dim dlg As New DialogGenerateTrusses(config, dicNames, lstGroups, lstDisabled, uiApp, True, False, "B")
        If dlg.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled

        Dim dicTypes As New Dictionary(Of String, FamilySymbol)
        For Each sGroup As String In GenerateGroups
            If CBool(config("Generate" & sGroup)) Then dicTypes(sGroup) = dicByName(CStr(config("TrussType" & sGroup)))
        Next
        Dim lstGenerated As List(Of FamilyInstance) = GenerateGridTrusses(grid, dicTypes)
        ' The jacks of the left end start on the grid's line, those of the right end at its end.
        Dim oLine As Line = CType(CType(grid.Location, LocationCurve).Curve, Line)
        For Each oTruss As FamilyInstance In New List(Of FamilyInstance)(lstGenerated)
            If TrussGroup(oTruss) <> "Jack" Then Continue For
            Dim dAlong As Double = (SpanLine(oTruss).GetEndPoint(0) - oLine.Origin).DotProduct(oLine.Direction)
            If (dAlong < 0.001 AndAlso Not CBool(config("GenerateJacksOnLeft"))) OrElse (dAlong > oLine.Length - 0.001 AndAlso Not CBool(config("GenerateJacksOnRight"))) Then
                m_doc.Delete(oTruss.Id)
                lstGenerated.Remove(oTruss)
            End If
        Next
        FinishGenerated(lstGenerated, config)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' The values that finish generated trusses, as last saved: the generate dialog starts from
    ''' them, and trusses laid out again are finished with them.
    ''' </summary>
    Private Shared Function SavedFinishConfig() As Dictionary(Of String, Object)
        Dim sKey As String = LastValuesKey
        Return New Dictionary(Of String, Object) From {
            {"CopingDistance", 0.0}, {"Cantilever", MyConfigReg.LoadLastValue(sKey, "GenConfigCantilivered", CoreConst.Cantilivered_Truss)},
            {"UpdateFromRoof", MyConfigReg.LoadLastValue(sKey, "GenConfigUpdateFromRoof", CoreConst.Update_From_Roof_Default)},
            {"UpdateConnections", MyConfigReg.LoadLastValue(sKey, "GenConfigUpdateConnections", CoreConst.Update_Truss_Connections)},
            {"CopeTrusses", DialogTrussDesignSettings.GetCopeTrussesByParams() <> 0}, {"CutTrussElements", CoreConst.Update_Truss_Elements},
            {"LengthenTrusses", MyConfigReg.LoadLastValue(sKey, "GenConfigLengthenTrusses", CoreConst.Update_Truss_Elements)}}
    End Function

    ''' <summary>
    ''' Finishes generated trusses: their cantilever, then each takes the roof's values over it and
    ''' the coping asked for (the coping distance in feet), then their connections.
    ''' </summary>
    Private Sub FinishGenerated(ByVal generated As List(Of FamilyInstance), ByVal config As Dictionary(Of String, Object))
        For Each oTruss As FamilyInstance In generated
            Dim oCantilever As Parameter = oTruss.LookupParameter("Cantilever")
            If oCantilever IsNot Nothing Then
                If CBool(config("Cantilever")) Then
                    oCantilever.Set(1)
                Else
                    oCantilever.Set(0)
                End If
            End If
        Next
        For Each oTruss As FamilyInstance In generated
            If CBool(config("UpdateFromRoof")) Then UpdateFromRoofOver(oTruss)
            Dim dicValues As New Dictionary(Of String, Object)
            If CBool(config("CopeTrusses")) Then
                dicValues("CopeTruss") = True
                dicValues("CopingDistance") = config("CopingDistance")
            End If
            WriteParameters(oTruss, dicValues)
        Next
        If CBool(config("UpdateConnections")) Then
            ConnectTrusses(generated, CBool(config("CutTrussElements")), CBool(config("LengthenTrusses")))
        End If
    End Sub

    ''' <summary>
    ''' Lays the grid's trusses out again, each group with the type it had (a group new to the
    ''' layout with its first type), finished with the saved settings; the trusses of a group the
    ''' layout no longer has go.
    ''' </summary>
    Private Sub RegenerateGridTrusses(ByVal grid As FamilyInstance)
        Dim dicTypes As Dictionary(Of String, FamilySymbol) = LayoutTrussTypes(grid)
        Dim lstDropped As New List(Of ElementId)
        For Each oTruss As FamilyInstance In GridTrusses(grid)
            If Not dicTypes.ContainsKey(TrussGroup(oTruss)) Then lstDropped.Add(oTruss.Id)
        Next
        If lstDropped.Count > 0 Then m_doc.Delete(lstDropped)
        FinishGenerated(GenerateGridTrusses(grid, dicTypes), SavedFinishConfig())
    End Sub

    ''' <summary>
    ''' The truss groups of the grid's layout, each once, in the order they come.
    ''' </summary>
    Private Shared Function LayoutGroups(ByVal grid As FamilyInstance) As List(Of String)
        Dim lstGroups As New List(Of String)
        For Each oPlacement As TrussPlacement In GridLayout(grid)
            If Not lstGroups.Contains(oPlacement.Group) Then lstGroups.Add(oPlacement.Group)
        Next
        Return lstGroups
    End Function

    ''' <summary>
    ''' For each truss group of the grid's layout that the model has types for: the type of the
    ''' grid's trusses of that group, else the group's first (of its first family by name, by name).
    ''' </summary>
    Private Function LayoutTrussTypes(ByVal grid As FamilyInstance) As Dictionary(Of String, FamilySymbol)
        Dim dicHad As New Dictionary(Of String, FamilySymbol)
        For Each oTruss As FamilyInstance In GridTrusses(grid)
            If Not dicHad.ContainsKey(TrussGroup(oTruss)) Then dicHad(TrussGroup(oTruss)) = oTruss.Symbol
        Next
        Dim dicTypes As New Dictionary(Of String, FamilySymbol)
        For Each sGroup As String In LayoutGroups(grid)
            If dicHad.ContainsKey(sGroup) Then
                dicTypes(sGroup) = dicHad(sGroup)
            Else
                Dim sFirstFamily As String = Nothing
                Dim dicFamilies As Dictionary(Of String, Dictionary(Of String, FamilySymbol)) = TrussTypes(m_doc)
                For Each sFamily As String In dicFamilies.Keys
                    If MyTrussTrussB.GetTypeGroup(sFamily) <> sGroup Then Continue For
                    If sFirstFamily Is Nothing OrElse String.Compare(sFamily, sFirstFamily) < 0 Then sFirstFamily = sFamily
                Next
                If sFirstFamily IsNot Nothing Then
                    Dim sFirstType As String = Nothing
                    For Each sType As String In dicFamilies(sFirstFamily).Keys
                        If sFirstType Is Nothing OrElse String.Compare(sType, sFirstType) < 0 Then sFirstType = sType
                    Next
                    dicTypes(sGroup) = dicFamilies(sFirstFamily)(sFirstType)
                End If
            End If
        Next
        Return dicTypes
    End Function

    ''' <summary>
    ''' The grid's values with those of its type DialogModifyTrussSystem shows, and the side jack
    ''' offset its layout takes (the spacing) as DialogConfigGridHip shows it.
    ''' </summary>
    Private Shared Function ReadGridSystem(ByVal grid As FamilyInstance) As Dictionary(Of String, Object)
        Dim config As Dictionary(Of String, Object) = ReadGrid(grid)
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
        Dim dicTypes As New Dictionary(Of String, FamilySymbol)
        For Each oSymbol As FamilySymbol In New FilteredElementCollector(m_doc).OfClass(GetType(FamilySymbol))
            If oSymbol.FamilyName.StartsWith(FAMILY_GRID_LEFTPART) Then dicTypes.Add(oSymbol.Name, oSymbol)
        Next
        Return dicTypes
    End Function

    ''' <summary>
    ''' DialogConfigGrid's truss mode: "T" for a grid type with jack trusses, else "G".
    ''' </summary>
    Private Shared Function GridTrussMode(ByVal gridType As FamilySymbol) As String
        If gridType.LookupParameter("Jack Truss").AsInteger() <> 0 Then Return "T"
        Return "G"
    End Function

    ''' <summary>
    ''' Lets the user attach a footprint roof and its end, left, right and valley lines through
    ''' DialogPickRoofLines: each action the dialog returns (Yes) is carried out and the dialog is
    ''' shown again, with the line just shown marked. A new end line brings the left and right
    ''' lines that meet it, where none are attached. False on Cancel.
    ''' </summary>
    Private Function PickRoofLines(ByRef roof As FootPrintRoof, ByVal lines As Dictionary(Of String, ModelLine)) As Boolean
        Dim oUiDoc As UIDocument = uiApp.ActiveUIDocument
        Dim bCalculated As Boolean = False
        Dim sShown As String = ""
        Do
            Dim dlg As New DialogPickRoofLines(True, bCalculated, uiApp.Application, roof, lines("LineEnd"), lines("LineLeft"), lines("LineRight"), lines("LineValley"),
                                               sShown = "LineEnd", sShown = "LineLeft", sShown = "LineRight", sShown = "LineValley")
            Dim answer As DialogResult = dlg.ShowDialog()
            If answer = DialogResult.OK Then Return True
            If answer <> DialogResult.Yes Then Return False
            sShown = ""
            Dim oCurrent As FootPrintRoof = roof
            Select Case dlg.action
                Case "Pick"
                    If dlg.what = "Roof" Then
                        Dim oPicked As FootPrintRoof = CType(PickOne(AddressOf IsFootPrintRoof, "Pick a footprint roof"), FootPrintRoof)
                        If oPicked IsNot Nothing AndAlso (roof Is Nothing OrElse oPicked.Id <> roof.Id) Then
                            roof = oPicked
                            For Each sName As String In RoofLineNames
                                lines(sName) = Nothing
                            Next
                        End If
                    Else
                        Dim oPicked As ModelLine = CType(PickOne(Function(e) IsFootprintLine(oCurrent, e), "Pick a line of the roof's footprint"), ModelLine)
                        If oPicked IsNot Nothing Then
                            lines(dlg.what) = oPicked
                            If dlg.what = "LineEnd" Then
                                bCalculated = True
                                AdjoiningLines(roof, lines)
                            End If
                        End If
                    End If
                Case "Remove"
                    If dlg.what = "Roof" Then roof = Nothing
                    For Each sName As String In RoofLineNames
                        If dlg.what = "Roof" OrElse dlg.what = sName Then lines(sName) = Nothing
                    Next
                Case "Show"
                    Dim oId As ElementId
                    If dlg.what = "Roof" Then
                        oId = roof.Id
                    Else
                        oId = lines(dlg.what).Id
                    End If
                    oUiDoc.ShowElements(oId)
                    oUiDoc.Selection.SetElementIds(New List(Of ElementId) From {oId})
                    sShown = dlg.what
            End Select
        Loop
    End Function

    ''' <summary>
    ''' True when the element is one of the lines of the roof's footprint.
    ''' </summary>
    Private Shared Function IsFootprintLine(ByVal roof As FootPrintRoof, ByVal oElement As Element) As Boolean
        For Each oLine As ModelLine In FootprintLines(roof)
            If oLine.Id = oElement.Id Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The left and right lines not attached yet become the footprint lines that meet the end
    ''' line at its start and at its end.
    ''' </summary>
    Private Shared Sub AdjoiningLines(ByVal roof As FootPrintRoof, ByVal lines As Dictionary(Of String, ModelLine))
        Dim oEndLine As Curve = lines("LineEnd").GeometryCurve
        For Each oLine As ModelLine In FootprintLines(roof)
            If oLine.Id = lines("LineEnd").Id Then Continue For
            If lines("LineLeft") Is Nothing AndAlso Meets(oLine.GeometryCurve, oEndLine.GetEndPoint(0)) Then lines("LineLeft") = oLine
            If lines("LineRight") Is Nothing AndAlso Meets(oLine.GeometryCurve, oEndLine.GetEndPoint(1)) Then lines("LineRight") = oLine
        Next
    End Sub

    ''' <summary>
    ''' True when the curve starts or ends at the point.
    ''' </summary>
    Private Shared Function Meets(ByVal oCurve As Curve, ByVal oPoint As XYZ) As Boolean
        Return oCurve.GetEndPoint(0).IsAlmostEqualTo(oPoint) OrElse oCurve.GetEndPoint(1).IsAlmostEqualTo(oPoint)
    End Function

End Class
