Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports Tallenex.Revit.Libs

Partial Friend Class Core

    ''' <summary>
    ''' Updates the selected grids from their roof without asking: the locked values take the
    ''' roof's, and each grid's trusses are laid out again with the types they had.
    ''' </summary>
    Private Function Modify3DGridAuto() As Result
        Dim grids = SelectedOrPicked(AddressOf IsGrid, "Select the 3D truss system grids to update from their roof")
        If grids.Count = 0 Then Return Result.Cancelled
        For Each grid As FamilyInstance In grids
            Dim roof = GridRoof(grid)
            If roof Is Nothing Then
                message = "The 3D truss system grid " & grid.Id.ToString() & " is attached to no roof."
                Return Result.Failed
            End If
            Dim config = ReadGrid(grid)
            UpdateGridFromRoof(config, roof, MyTrussGrid.GetTypeEndType(grid.Symbol))
            WriteGrid(grid, config)
            Dim types = GridTrusses(grid).GroupBy(AddressOf TrussGroup).ToDictionary(Function(g) g.Key, Function(g) g.First().Symbol)
            Dim generated = GenerateGridTrusses(grid, types)
            If CBool(MyConfigReg.LoadLastValue(LastValuesKey, "GenConfigUpdateConnections", CoreConst.Update_Truss_Connections)) Then
                ConnectTrusses(generated, True, True)
            End If
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Rebuilds the picked trusses from the roof over them (their grid's roof first):
    ''' FormModifyTruss takes the roof's values without showing itself, and the trusses take its
    ''' values.
    ''' </summary>
    Private Function UpdateTrussFromRoof() As Result
        Dim picked = SelectedOrPicked(AddressOf IsTruss, "Select the trusses to update from the roof")
        If picked.Count = 0 Then Return Result.Cancelled
        For Each truss As FamilyInstance In picked
            Dim line = SpanLine(truss)
            Dim grid = m_doc.GetElement(truss.LookupParameter("Grid")?.AsElementId())
            Dim roof = If(If(grid Is Nothing, Nothing, GridRoof(grid)), RoofOver(m_doc, line.Evaluate(0.5, True)))
            If roof Is Nothing Then
                message = "The truss " & truss.Id.ToString() & " is under no roof."
                Return Result.Failed
            End If
            Dim config = TrussConfig(truss)
            ReadRoofAtTruss(roof, line.GetEndPoint(0), line.GetEndPoint(1), config)
            Dim form = ModifyTrussForm(config, TrussGroup(truss), truss.Symbol.Name, True)
            If form.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
            ApplyTrussConfig(truss, form.m_config)
        Next
        Return Result.Succeeded
    End Function

    Private Function UpdateTrussConnections() As Result
        Dim picked = SelectedOrPicked(AddressOf IsTruss, "Select the trusses to connect")
        If picked.Count = 0 Then Return Result.Cancelled
        ConnectTrusses(picked.Cast(Of FamilyInstance)().ToList(), True, True)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Numbers the selected trusses, or all, in the order they stand across the longest one's
    ''' line, then along it, each way from west to east (south to north where it runs so).
    ''' </summary>
    Private Function SortTrusses() As Result
        Dim selected = uiApp.ActiveUIDocument.Selection.GetElementIds().Select(Function(id) m_doc.GetElement(id)).Where(AddressOf IsTruss).Cast(Of FamilyInstance)().ToList()
        Dim sorted = If(selected.Count > 0, selected, Trusses(m_doc))
        If sorted.Count = 0 Then
            message = "The model holds no trusses."
            Return Result.Failed
        End If
        Dim forward = Function(v As XYZ) If(v.X < -0.000001 OrElse (Math.Abs(v.X) <= 0.000001 AndAlso v.Y < 0), -v, v)
        Dim along = forward(sorted.Select(AddressOf SpanLine).OrderByDescending(Function(l) l.Length).First().Direction)
        Dim across = forward(New XYZ(-along.Y, along.X, 0))
        Dim number = 0
        For Each truss As FamilyInstance In sorted.OrderBy(Function(t) Math.Round(SpanLine(t).Evaluate(0.5, True).DotProduct(across), 4)) _
                                .ThenBy(Function(t) Math.Round(SpanLine(t).Evaluate(0.5, True).DotProduct(along), 4))
            number += 1
            truss.get_Parameter(BuiltInParameter.ALL_MODEL_MARK)?.Set(number.ToString())
        Next
        Return Result.Succeeded
    End Function

End Class
