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
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        Dim beamTypes As List(Of FamilySymbolExt) = GetBeamTypes(doc)
        ' With no framing types there is nothing to offer in the form, so the command stops before
        ' a roof is picked.
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If
        Dim roof As Element = PickElement({BuiltInCategory.OST_Roofs}, Mui.GetMuiText("Prompt_PickRoof"))
        ' Each entry pairs a line, running from its lower to its upper end, with "Hip" or
        ' "Valley"; a roof where no two upper faces share a sloped edge ends here.
        Dim edges As List(Of KeyValuePair(Of Line, String)) = HipValleyEdges(roof)
        If edges.Count = 0 Then
            Fail("Error_RoofHasNoHipsOrValleys")
            Return
        End If

        ' Holds one entry per kind that has at least one line and whose form was accepted; only
        ' those kinds are built in the transaction below.
        Dim answers As New Dictionary(Of String, KeyValuePair(Of FamilySymbolExt, Dictionary(Of String, Object)))
        ' Hips are asked first; a cancel on either form ends the command before the document is
        ' changed.
        For Each kind As String In {"Hip", "Valley"}
            Dim lines As New List(Of Line)
            For Each edge As KeyValuePair(Of Line, String) In edges
                If edge.Value = kind Then lines.Add(edge.Key)
            Next
            If lines.Count = 0 Then Continue For
            ' These are the defaults for a first run; LoadLastValues replaces them with values
            ' saved under the kind's own key, so hips and valleys each keep their own values.
            Dim data As New Dictionary(Of String, Object) From {{"BeamType", ""}, {"EndType", 0}, {"Cut", 0.0}}
            LoadLastValues("FormHipValley" & kind, data)
            ' Set after the load, so the saved values cannot change which kind the form names.
            data("BeamName") = kind
            ' A beam already on one of the lines gives the type shown, else the type used last.
            Dim existing As FamilyInstance = Nothing
            ' The first line that carries a beam decides; for example, with three hips where only
            ' the second has a beam, that beam's type is shown.
            For Each oLine As Line In lines
                existing = BeamOnLine(doc, oLine)
                If existing IsNot Nothing Then Exit For
            Next
            Dim current As FamilySymbolExt = Nothing
            If existing Is Nothing Then
                current = FindBeamTypeByName(beamTypes, data("BeamType"))
            Else
                current = FindBeamType(beamTypes, existing.Symbol)
            End If
            Using form As New FormHipValley With {.data = data, .beamTypes = beamTypes, .CurrentBeamType = current}
                ' Any result but OK cancels the whole command, including kinds already answered.
                If form.ShowDialog() <> DialogResult.OK Then
                    Result = Result.Cancelled
                    Return
                End If
                current = CType(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt)
            End Using
            ' Kept as text, so that FindBeamTypeByName can select it again on the next run.
            data("BeamType") = current.ToString()
            SaveLastValues("FormHipValley" & kind, data)
            answers(kind) = New KeyValuePair(Of FamilySymbolExt, Dictionary(Of String, Object))(current, data)
        Next

        Using t As New Transaction(doc, action)
            t.Start()
            For Each answer As KeyValuePair(Of String, KeyValuePair(Of FamilySymbolExt, Dictionary(Of String, Object))) In answers
                Dim data As Dictionary(Of String, Object) = answer.Value.Value
                ' One sized type per kind, built from the chosen family type and the b and h left
                ' in data, shared by every edge of that kind.
                Dim beamType As FamilySymbol = GetBeamType(answer.Value.Key.Symbol, data("b"), data("h"))
                For Each edge As KeyValuePair(Of Line, String) In edges
                    If edge.Value <> answer.Key Then Continue For
                    ' An edge that already carries a beam keeps that beam and only gets the new
                    ' type, so running the command again adds no second beam.
                    Dim beam As FamilyInstance = BeamOnLine(doc, edge.Key)
                    If beam Is Nothing Then
                        ' New beams sit on the roof's level with their top on the edge, which lets
                        ' BeamOnLine find them again through TopLine.
                        beam = CreateBeam(doc, edge.Key, beamType, doc.GetElement(roof.LevelId), ZJustification.Top)
                    Else
                        beam.ChangeTypeId(beamType.Id)
                    End If
                    ' Each parameter is set only where the family has it; other families keep
                    ' their own end and cut.
                    If beam.LookupParameter("End Type") IsNot Nothing Then beam.LookupParameter("End Type").Set(CInt(data("EndType")))
                    If beam.LookupParameter("h1") IsNot Nothing Then beam.LookupParameter("h1").Set(CDbl(data("Cut")))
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
        Dim faces As New List(Of PlanarFace)
        ' Only faces whose normal points upward count; soffits and vertical faces (normal Z at or
        ' below 0) are left out.
        For Each oFace As PlanarFace In PlanarFaces(roof)
            If oFace.FaceNormal.Z > 0 Then faces.Add(oFace)
        Next
        Dim edges As New List(Of KeyValuePair(Of Line, String))
        For i As Integer = 0 To faces.Count - 1
            Dim outline As New List(Of Curve)
            Dim centre As XYZ = XYZ.Zero
            ' Only the outer loop is read; the centre is the mean of its edges' start points and
            ' stands for the middle of face i in the hip test below.
            For Each oEdge As Edge In faces(i).EdgeLoops.get_Item(0)
                outline.Add(oEdge.AsCurve())
                centre = centre + oEdge.AsCurve().GetEndPoint(0)
            Next
            centre = centre / outline.Count
            ' Each pair of faces is compared once, with j always after i, so an edge shared by two
            ' faces is added once.
            For j As Integer = i + 1 To faces.Count - 1
                Dim other As PlanarFace = faces(j)
                For Each curve As Curve In outline
                    Dim a As XYZ = curve.GetEndPoint(0)
                    Dim b As XYZ = curve.GetEndPoint(1)
                    ' Level edges such as ridges and eaves are skipped, meaning any edge whose
                    ' ends differ in height by less than 0.000001.
                    If Math.Abs(a.Z - b.Z) < 0.000001 Then Continue For
                    Dim isShared As Boolean = False
                    For Each oEdge As Edge In other.EdgeLoops.get_Item(0)
                        ' SameEnds matches the edge in either direction, so it does not matter
                        ' which way each face runs around its loop.
                        If SameEnds(oEdge.AsCurve(), a, b) Then isShared = True
                    Next
                    If Not isShared Then Continue For
                    Dim kind As String = "Valley"
                    ' If face i's centre lies behind the other face's plane (a negative dot
                    ' product with its normal), both faces fall away from the edge, which makes a
                    ' hip; otherwise they rise from it, which makes a valley.
                    If (centre - a).DotProduct(other.FaceNormal) < 0 Then kind = "Hip"
                    ' Ordering the ends this way means every returned line runs from its lower to
                    ' its upper end.
                    If a.Z < b.Z Then
                        edges.Add(New KeyValuePair(Of Line, String)(Line.CreateBound(a, b), kind))
                    Else
                        edges.Add(New KeyValuePair(Of Line, String)(Line.CreateBound(b, a), kind))
                    End If
                Next
            Next
        Next
        Return edges
    End Function

    Private Shared Function SameEnds(ByVal curve As Curve, ByVal a As XYZ, ByVal b As XYZ) As Boolean
        Dim p As XYZ = curve.GetEndPoint(0)
        Dim q As XYZ = curve.GetEndPoint(1)
        ' Either orientation matches, with each point within 0.001 of its partner; a line from a
        ' to b and one from b to a both return True.
        Return (p.IsAlmostEqualTo(a, 0.001) AndAlso q.IsAlmostEqualTo(b, 0.001)) OrElse (p.IsAlmostEqualTo(b, 0.001) AndAlso q.IsAlmostEqualTo(a, 0.001))
    End Function

    ''' <summary>
    ''' The framing beam whose top runs along the line, if there is one.
    ''' </summary>
    Private Shared Function BeamOnLine(ByVal doc As Document, ByVal line As Line) As FamilyInstance
        For Each beam As FamilyInstance In New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).OfCategory(BuiltInCategory.OST_StructuralFraming)
            ' Beams not placed on a straight location line are skipped before TopLine is read.
            If Not TypeOf beam.Location Is LocationCurve OrElse Not TypeOf CType(beam.Location, LocationCurve).Curve Is Line Then Continue For
            ' The beam's top line is compared, not its location line, because beams from
            ' CreateHipValleyBeams are top-justified on the edge; the first match found is
            ' returned.
            If SameEnds(TopLine(beam), line.GetEndPoint(0), line.GetEndPoint(1)) Then Return beam
        Next
        Return Nothing
    End Function

End Class
End Namespace
