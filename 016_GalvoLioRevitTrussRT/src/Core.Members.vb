Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Utilities.Comparers

''' <summary>
''' The tools on the members of trusses and on structural framing that the CLT menus start: the
''' members (chords and webs) of a truss are its subcomponents; framing is numbered in its Mark.
''' </summary>
Partial Friend Class Core

#Region "Actions"

    ''' <summary>
    ''' Shows the volume of the wood of each selected truss (of every truss when none is selected)
    ''' and of them all: each member's section (the b and h of its type) along its length.
    ''' </summary>
    Private Function CalculateTrussVolume() As Result
        Dim lstTrusses As List(Of FamilyInstance) = SelectedOrAllTrusses()
        If lstTrusses.Count = 0 Then
            message = "The model holds no trusses."
            Return Result.Failed
        End If
        Dim bMetric As Boolean = m_doc.DisplayUnitSystem = DisplayUnit.METRIC
        Dim dFactor As Double = 1
        Dim sUnit As String = "ft³"
        If bMetric Then
            dFactor = 0.3048 * 0.3048 * 0.3048
            sUnit = "m³"
        End If
        Dim sText As String = ""
        Dim dTotal As Double = 0
        For Each oTruss As FamilyInstance In lstTrusses
            Dim dVolume As Double = 0
            For Each oId As ElementId In oTruss.GetSubComponentIds()
                dVolume += MemberVolume(m_doc.GetElement(oId))
            Next
            dTotal += dVolume
            sText &= TrussName(oTruss) & ": " & (dVolume * dFactor).ToString("0.000") & " " & sUnit & vbCrLf
        Next
        sText &= "Total: " & (dTotal * dFactor).ToString("0.000") & " " & sUnit
        TaskDialog.Show("Calculate Truss Volume", sText)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Selects the chords and webs of the selected or picked trusses.
    ''' </summary>
    Private Function SelectChords() As Result
        Dim lstMembers As New List(Of ElementId)
        For Each oTruss As Element In SelectedOrPicked(AddressOf IsTruss, "Pick the trusses to select the webs and chords of")
            lstMembers.AddRange(CType(oTruss, FamilyInstance).GetSubComponentIds())
        Next
        If lstMembers.Count = 0 Then Return Result.Cancelled
        uiApp.ActiveUIDocument.Selection.SetElementIds(lstMembers)
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Numbers the selected structural framing (all of it when none is selected) from 1 up, in the
    ''' order of their ids, of their marks, or from the start of a picked model line to its end.
    ''' </summary>
    Private Function SortFraming(ByVal sOrder As String) As Result
        Dim lstFraming As New List(Of FamilyInstance)
        For Each oId As ElementId In uiApp.ActiveUIDocument.Selection.GetElementIds()
            Dim oElement As Element = m_doc.GetElement(oId)
            If IsFraming(oElement) Then lstFraming.Add(CType(oElement, FamilyInstance))
        Next
        If lstFraming.Count = 0 Then
            For Each oElement As Element In New FilteredElementCollector(m_doc).OfClass(GetType(FamilyInstance))
                If IsFraming(oElement) Then lstFraming.Add(CType(oElement, FamilyInstance))
            Next
        End If
        If lstFraming.Count = 0 Then
            message = "The model holds no structural framing."
            Return Result.Failed
        End If

        Select Case sOrder
            Case "Id"
                lstFraming.Sort(Function(a, b) a.Id.Value.CompareTo(b.Id.Value))
            Case "Mark"
                Dim oComparer As New AlphanumComparatorIvariantCultureInfo(Of String)
                lstFraming.Sort(Function(a, b) CompareThenById(oComparer.Compare(Mark(a), Mark(b)), a, b))
            Case "StartToEnd"
                Dim oLine As ModelLine = CType(PickOne(AddressOf IsModelLine, "Pick the model line to number the framing along"), ModelLine)
                If oLine Is Nothing Then Return Result.Cancelled
                Dim oStart As XYZ = oLine.GeometryCurve.GetEndPoint(0)
                Dim oDirection As XYZ = (oLine.GeometryCurve.GetEndPoint(1) - oStart).Normalize()
                Dim dicAlong As New Dictionary(Of ElementId, Double)
                For Each oFraming As FamilyInstance In lstFraming
                    dicAlong(oFraming.Id) = Math.Round((Middle(oFraming) - oStart).DotProduct(oDirection), 4)
                Next
                lstFraming.Sort(Function(a, b) CompareThenById(dicAlong(a.Id).CompareTo(dicAlong(b.Id)), a, b))
        End Select

        Dim iNumber As Integer = 0
        For Each oFraming As FamilyInstance In lstFraming
            iNumber += 1
            oFraming.get_Parameter(BuiltInParameter.ALL_MODEL_MARK).Set(iNumber.ToString())
        Next
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Puts the members of each selected or picked truss that has none into an assembly named
    ''' after the truss's category.
    ''' </summary>
    Private Function CreateTrussAssembly() As Result
        Dim iCreated As Integer = 0
        For Each oTruss As Element In SelectedOrPicked(AddressOf IsTruss, "Pick the trusses to make assemblies of")
            Dim lstMembers As New List(Of ElementId)(CType(oTruss, FamilyInstance).GetSubComponentIds())
            If lstMembers.Count = 0 OrElse TrussAssembly(CType(oTruss, FamilyInstance)) IsNot Nothing Then Continue For
            AssemblyInstance.Create(m_doc, lstMembers, m_doc.GetElement(lstMembers(0)).Category.Id)
            iCreated += 1
        Next
        If iCreated = 0 Then
            message = "No truss without an assembly was chosen."
            Return Result.Cancelled
        End If
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Gives the assembly of each selected or picked truss the truss's members of now.
    ''' </summary>
    Private Function UpdateTrussAssembly() As Result
        Dim iUpdated As Integer = 0
        For Each oTruss As Element In SelectedOrPicked(AddressOf IsTruss, "Pick the trusses to update the assemblies of")
            Dim oAssembly As AssemblyInstance = TrussAssembly(CType(oTruss, FamilyInstance))
            If oAssembly Is Nothing Then Continue For
            Dim lstMembers As New List(Of ElementId)(CType(oTruss, FamilyInstance).GetSubComponentIds())
            Dim lstAdded As New List(Of ElementId)
            For Each oId As ElementId In lstMembers
                If m_doc.GetElement(oId).AssemblyInstanceId <> oAssembly.Id Then lstAdded.Add(oId)
            Next
            If lstAdded.Count > 0 Then oAssembly.AddMemberIds(lstAdded)
            Dim lstRemoved As New List(Of ElementId)
            For Each oId As ElementId In oAssembly.GetMemberIds()
                If Not lstMembers.Contains(oId) Then lstRemoved.Add(oId)
            Next
            If lstRemoved.Count > 0 Then oAssembly.RemoveMemberIds(lstRemoved)
            iUpdated += 1
        Next
        If iUpdated = 0 Then
            message = "No truss with an assembly was chosen."
            Return Result.Cancelled
        End If
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Disassembles the assemblies of the selected or picked trusses.
    ''' </summary>
    Private Function DisassembleTrussAssembly() As Result
        Dim iDisassembled As Integer = 0
        For Each oTruss As Element In SelectedOrPicked(AddressOf IsTruss, "Pick the trusses to disassemble")
            Dim oAssembly As AssemblyInstance = TrussAssembly(CType(oTruss, FamilyInstance))
            If oAssembly Is Nothing Then Continue For
            oAssembly.Disassemble()
            iDisassembled += 1
        Next
        If iDisassembled = 0 Then
            message = "No truss with an assembly was chosen."
            Return Result.Cancelled
        End If
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Makes a section view along a picked model line, looking square to it.
    ''' </summary>
    Private Function CreateSectionView() As Result
        Dim oType As ViewFamilyType = Nothing
        For Each oElement As ViewFamilyType In New FilteredElementCollector(m_doc).OfClass(GetType(ViewFamilyType))
            If oElement.ViewFamily = ViewFamily.Section Then oType = oElement
        Next
        If oType Is Nothing Then
            message = "The model holds no section view type."
            Return Result.Failed
        End If
        Dim oLine As ModelLine = CType(PickOne(AddressOf IsModelLine, "Pick the model line to make the section along"), ModelLine)
        If oLine Is Nothing Then Return Result.Cancelled
        Dim oStart As XYZ = oLine.GeometryCurve.GetEndPoint(0)
        Dim oEnd As XYZ = oLine.GeometryCurve.GetEndPoint(1)
        Dim dHalf As Double = oStart.DistanceTo(oEnd) / 2
        Dim oTransform As Transform = Transform.Identity
        oTransform.Origin = (oStart + oEnd) / 2
        oTransform.BasisX = (oEnd - oStart).Normalize()
        oTransform.BasisY = XYZ.BasisZ
        oTransform.BasisZ = oTransform.BasisX.CrossProduct(XYZ.BasisZ)
        Dim oBox As New BoundingBoxXYZ()
        oBox.Transform = oTransform
        oBox.Min = New XYZ(-dHalf, -dHalf, -1)
        oBox.Max = New XYZ(dHalf, dHalf, 1)
        Dim oView As ViewSection = ViewSection.CreateSection(m_doc, oType.Id, oBox)
        uiApp.ActiveUIDocument.Selection.SetElementIds(New List(Of ElementId) From {oView.Id})
        Return Result.Succeeded
    End Function

    ''' <summary>
    ''' Deletes the trusses of the selected or picked truss system grids.
    ''' </summary>
    Private Function DeleteTrussesByGrid() As Result
        Dim lstTrusses As New List(Of ElementId)
        For Each oGrid As Element In SelectedOrPicked(AddressOf IsGrid, "Pick the truss system grids to delete the trusses of")
            For Each oTruss As FamilyInstance In GridTrusses(oGrid)
                lstTrusses.Add(oTruss.Id)
            Next
        Next
        If lstTrusses.Count = 0 Then Return Result.Cancelled
        m_doc.Delete(lstTrusses)
        Return Result.Succeeded
    End Function

#End Region

#Region "Members"

    ''' <summary>
    ''' The selected trusses; when none is selected, those of the model.
    ''' </summary>
    Private Function SelectedOrAllTrusses() As List(Of FamilyInstance)
        Dim lstTrusses As New List(Of FamilyInstance)
        For Each oId As ElementId In uiApp.ActiveUIDocument.Selection.GetElementIds()
            Dim oElement As Element = m_doc.GetElement(oId)
            If IsTruss(oElement) Then lstTrusses.Add(CType(oElement, FamilyInstance))
        Next
        If lstTrusses.Count = 0 Then lstTrusses = Trusses(m_doc)
        Return lstTrusses
    End Function

    Private Shared Function IsFraming(ByVal element As Element) As Boolean
        Return TypeOf element Is FamilyInstance AndAlso element.Category IsNot Nothing AndAlso element.Category.Id.Value = BuiltInCategory.OST_StructuralFraming
    End Function

    Private Shared Function CompareThenById(ByVal iCompared As Integer, ByVal a As Element, ByVal b As Element) As Integer
        If iCompared <> 0 Then Return iCompared
        Return a.Id.Value.CompareTo(b.Id.Value)
    End Function

    Private Shared Function Mark(ByVal element As Element) As String
        Return element.get_Parameter(BuiltInParameter.ALL_MODEL_MARK).AsString()
    End Function

    Private Shared Function TrussName(ByVal truss As FamilyInstance) As String
        Dim sMark As String = Mark(truss)
        If String.IsNullOrEmpty(sMark) Then sMark = truss.Id.Value.ToString()
        Return truss.Symbol.FamilyName & " " & sMark
    End Function

    ''' <summary>
    ''' The middle of a member's line, or its location point.
    ''' </summary>
    Private Shared Function Middle(ByVal member As FamilyInstance) As XYZ
        If TypeOf member.Location Is LocationCurve Then Return CType(member.Location, LocationCurve).Curve.Evaluate(0.5, True)
        Return CType(member.Location, LocationPoint).Point
    End Function

    ''' <summary>
    ''' The volume of a member: the section of its type (its b and h) along its length.
    ''' </summary>
    Private Shared Function MemberVolume(ByVal member As Element) As Double
        Dim oInstance As FamilyInstance = TryCast(member, FamilyInstance)
        If oInstance Is Nothing OrElse Not TypeOf oInstance.Location Is LocationCurve Then Return 0
        Dim oWidth As Parameter = oInstance.Symbol.LookupParameter("b")
        Dim oHeight As Parameter = oInstance.Symbol.LookupParameter("h")
        If oWidth Is Nothing OrElse oHeight Is Nothing Then Return 0
        Return oWidth.AsDouble() * oHeight.AsDouble() * CType(oInstance.Location, LocationCurve).Curve.Length
    End Function

    ''' <summary>
    ''' The assembly the members of a truss are in, Nothing when they are in none.
    ''' </summary>
    Private Function TrussAssembly(ByVal truss As FamilyInstance) As AssemblyInstance
        For Each oId As ElementId In truss.GetSubComponentIds()
            Dim oAssembly As AssemblyInstance = TryCast(m_doc.GetElement(m_doc.GetElement(oId).AssemblyInstanceId), AssemblyInstance)
            If oAssembly IsNot Nothing Then Return oAssembly
        Next
        Return Nothing
    End Function

#End Region

End Class
