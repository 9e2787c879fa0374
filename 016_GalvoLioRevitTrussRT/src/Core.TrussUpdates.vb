Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports Tallenex.Revit.Libs

Partial Friend Class Core

    ''' <summary>
    ''' Updates the selected grids from their roof without asking: the locked values take the
    ''' roof's, and each grid's trusses are laid out again with the types they had and finished
    ''' with the saved settings.
    ''' </summary>
    Private Function Modify3DGridAuto() As Result
        Dim lstGrids As List(Of Element) = SelectedOrPicked(AddressOf IsGrid, "Select the 3D truss system grids to update from their roof")
        If lstGrids.Count = 0 Then Return Result.Cancelled
        For Each oGrid As FamilyInstance In lstGrids
            Dim oRoof As FootPrintRoof = GridRoof(oGrid)
            If oRoof Is Nothing Then
                message = "The 3D truss system grid " & oGrid.Id.ToString() & " is attached to no roof."
                Return Result.Failed
            End If
            Dim config As Dictionary(Of String, Object) = ReadGrid(oGrid)
            UpdateGridFromRoof(config, oRoof, MyTrussGrid.GetTypeEndType(oGrid.Symbol))
            WriteGrid(oGrid, config)
            ' Each group keeps the type of its first truss.
            Dim dicTypes As New Dictionary(Of String, FamilySymbol)
            For Each oTruss As FamilyInstance In GridTrusses(oGrid)
                If Not dicTypes.ContainsKey(TrussGroup(oTruss)) Then dicTypes(TrussGroup(oTruss)) = oTruss.Symbol
            Next
            FinishGenerated(GenerateGridTrusses(oGrid, dicTypes), SavedFinishConfig())
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Rebuilds the picked trusses from the roof over them (their grid's roof first):
    ''' FormModifyTruss takes the roof's values without showing itself, and the trusses take its
    ''' values.
    ''' </summary>
    Private Function UpdateTrussFromRoof() As Result
        Dim lstPicked As List(Of Element) = SelectedOrPicked(AddressOf IsTruss, "Select the trusses to update from the roof")
        If lstPicked.Count = 0 Then Return Result.Cancelled
        For Each oTruss As FamilyInstance In lstPicked
            Dim oLine As Line = SpanLine(oTruss)
            Dim oRoof As FootPrintRoof = Nothing
            Dim oGridParam As Parameter = oTruss.LookupParameter("Grid")
            If oGridParam IsNot Nothing Then
                Dim oGrid As Element = m_doc.GetElement(oGridParam.AsElementId())
                If oGrid IsNot Nothing Then oRoof = GridRoof(oGrid)
            End If
            If oRoof Is Nothing Then oRoof = RoofOver(m_doc, oLine.Evaluate(0.5, True))
            If oRoof Is Nothing Then
                message = "The truss " & oTruss.Id.ToString() & " is under no roof."
                Return Result.Failed
            End If
            Dim config As Dictionary(Of String, Object) = TrussConfig(oTruss)
            ReadRoofAtTruss(oRoof, oLine.GetEndPoint(0), oLine.GetEndPoint(1), config)
            Dim form As FormModifyTruss = ModifyTrussForm(config, TrussGroup(oTruss), oTruss.Symbol.Name, True)
            If form.ShowDialog() <> DialogResult.OK Then Return Result.Cancelled
            ApplyTrussConfig(oTruss, form.m_config)
        Next
        Return Result.Succeeded
    End Function

    Private Function UpdateTrussConnections() As Result
        Dim lstPicked As List(Of Element) = SelectedOrPicked(AddressOf IsTruss, "Select the trusses to connect")
        If lstPicked.Count = 0 Then Return Result.Cancelled
        Dim lstTrusses As New List(Of FamilyInstance)
        For Each oTruss As FamilyInstance In lstPicked
            lstTrusses.Add(oTruss)
        Next
        ConnectTrusses(lstTrusses, True, True)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Numbers the selected trusses, or all, in the order they stand across the longest one's
    ''' line, then along it, each way from west to east (south to north where it runs so).
    ''' </summary>
    Private Function SortTrusses() As Result
        Dim lstTrusses As List(Of FamilyInstance) = SelectedOrAllTrusses()
        If lstTrusses.Count = 0 Then
            message = "The model holds no trusses."
            Return Result.Failed
        End If
        Dim oLongest As Line = SpanLine(lstTrusses(0))
        For Each oTruss As FamilyInstance In lstTrusses
            If SpanLine(oTruss).Length > oLongest.Length Then oLongest = SpanLine(oTruss)
        Next
        Dim oAlong As XYZ = Forward(oLongest.Direction)
        Dim oAcross As XYZ = Forward(New XYZ(-oAlong.Y, oAlong.X, 0))

        ' Sorted by where each stands across, then along; trusses at the same place keep their
        ' order.
        Dim lstSorted As New List(Of FamilyInstance)
        Dim lstKeys As New List(Of Double())
        For Each oTruss As FamilyInstance In lstTrusses
            Dim oMiddle As XYZ = SpanLine(oTruss).Evaluate(0.5, True)
            Dim dKey As Double() = {Math.Round(oMiddle.DotProduct(oAcross), 4), Math.Round(oMiddle.DotProduct(oAlong), 4)}
            Dim i As Integer = lstSorted.Count
            While i > 0 AndAlso (lstKeys(i - 1)(0) > dKey(0) OrElse (lstKeys(i - 1)(0) = dKey(0) AndAlso lstKeys(i - 1)(1) > dKey(1)))
                i -= 1
            End While
            lstSorted.Insert(i, oTruss)
            lstKeys.Insert(i, dKey)
        Next
        Dim iNumber As Integer = 0
        For Each oTruss As FamilyInstance In lstSorted
            iNumber += 1
            Dim oMark As Parameter = oTruss.get_Parameter(BuiltInParameter.ALL_MODEL_MARK)
            If oMark IsNot Nothing Then oMark.Set(iNumber.ToString())
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' The vector turned to run from west to east, or from south to north when it runs so.
    ''' </summary>
    Private Shared Function Forward(ByVal v As XYZ) As XYZ
        If v.X < -0.000001 OrElse (Math.Abs(v.X) <= 0.000001 AndAlso v.Y < 0) Then Return -v
        Return v
    End Function

End Class
