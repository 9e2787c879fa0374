Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Mui
Imports Tallenex.Revit.Libs

Namespace GalvoLio.Revit.Rafter
Partial Friend Class Core

    ''' <summary>
    ''' Splits the picked beam system at the picked point into a left and a right system along its beams. Looking
    ''' along the beams, each part lays its beams out from its own outer edge at the offset and spacing of
    ''' FormSplitBeamSystem; a beam can be put on the split line.
    ''' </summary>
    Private Sub SplitBeamSystem()
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        Dim system As BeamSystem = CType(PickElement({BuiltInCategory.OST_StructuralFramingSystem}, Mui.GetMuiText("Prompt_PickBeamSystem")), BeamSystem)
        Dim point As XYZ = uiApp.ActiveUIDocument.Selection.PickPoint(Mui.GetMuiText("Prompt_PickSplitPoint"))

        ' The profile and its normal come from the system before anything is deleted; the clipped
        ' parts and the middle beam are built from these curves.
        Dim profile As List(Of Curve) = ProfileCurves(system)
        Dim normal As XYZ = ProfileNormal(profile)
        ' Left is square to the beams and lies in the profile plane, so a point's dot product with
        ' it gives its place across the beams.
        Dim left As XYZ = normal.CrossProduct(system.Direction).Normalize()
        Dim leftEdge As Double = Double.MinValue
        Dim rightEdge As Double = Double.MaxValue
        ' Each vertex of a closed profile is the start point of some curve, so start points alone
        ' give the extreme places across: leftEdge the largest, rightEdge the smallest.
        For Each curve As Curve In profile
            leftEdge = Math.Max(leftEdge, curve.GetEndPoint(0).DotProduct(left))
            rightEdge = Math.Min(rightEdge, curve.GetEndPoint(0).DotProduct(left))
        Next
        Dim split As Double = point.DotProduct(left)
        ' The split must lie strictly inside, by more than 0.0001; with edges at 0 and 10, a split
        ' at 9.99995 is refused.
        If split >= leftEdge - 0.0001 OrElse split <= rightEdge + 0.0001 Then
            Fail("Error_SplitPointOutsideBeamSystem")
            Return
        End If

        Dim beams As New List(Of Element)
        For Each id As ElementId In system.GetBeamIds()
            beams.Add(doc.GetElement(id))
        Next
        Dim spacing As Double = CType(system.LayoutRule, LayoutRuleFixedDistance).Distance
        ' The outermost beams' offsets from the edges; the spacing where the system has no beams.
        Dim offsetLeft As Double = spacing
        Dim offsetRight As Double = spacing
        If beams.Count > 0 Then
            ' Only each beam's start point is measured, which places the beam across the system
            ' because every beam runs along the system direction.
            Dim dMax As Double = Double.MinValue
            Dim dMin As Double = Double.MaxValue
            For Each beam As Element In beams
                dMax = Math.Max(dMax, CType(beam.Location, LocationCurve).Curve.GetEndPoint(0).DotProduct(left))
                dMin = Math.Min(dMin, CType(beam.Location, LocationCurve).Curve.GetEndPoint(0).DotProduct(left))
            Next
            ' For example, edges at 10 and 0 with beams from 9.5 down to 0.7 give offsetLeft 0.5
            ' and offsetRight 0.7.
            offsetLeft = leftEdge - dMax
            offsetRight = dMin - rightEdge
        End If
        ' Each length is the width of one part, measured from the split to that part's outer edge;
        ' the Pick keys hold the alignment and the offset from a picked member for each side.
        Dim config As New Dictionary(Of String, Object) From {
            {"LengthLeft", leftEdge - split}, {"LengthRight", split - rightEdge}, {"Spacing", spacing},
            {"OffsetLeft", offsetLeft}, {"OffsetRight", offsetRight},
            {"InsertMiddleBeam", False},
            {"PickOffsetLeftAlignLeft", False}, {"PickOffsetLeftAlignMiddle", True}, {"PickOffsetLeftAlignRight", False},
            {"PickOffsetRightAlignLeft", False}, {"PickOffsetRightAlignMiddle", True}, {"PickOffsetRightAlignRight", False},
            {"PickOffsetLeftPickedNow", False}, {"PickOffsetRightPickedNow", False}, {"PickOffsetLeftOffset", 0.0}, {"PickOffsetRightOffset", 0.0}}

        Dim form As New FormSplitBeamSystem(config)
        ' Retry reopens the form after a member is picked, and only OK leads on to the
        ' transaction.
        Do
            Select Case form.ShowDialog()
                Case DialogResult.Retry
                    Try
                        Dim member As Element = PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickFramingMember"))
                        ' The new beams line up with the picked member's left face, axis or right face.
                        Dim width As Double = CDbl(MyParameter.GetValue(CType(member, FamilyInstance).Symbol, "b"))
                        Dim beamWidth As Double = CDbl(MyParameter.GetValue(system.BeamType, "b"))
                        Dim target As Double = CType(member.Location, LocationCurve).Curve.GetEndPoint(0).DotProduct(left)
                        ' For example, a member 0.2 wide and beams 0.1 wide: AlignLeft moves the
                        ' target 0.05 to the left, so the new beam's left face meets the member's
                        ' left face.
                        If config(form.Pick & "AlignLeft") Then target += (width - beamWidth) / 2
                        If config(form.Pick & "AlignRight") Then target -= (width - beamWidth) / 2
                        ' The distance is measured inward from the outer edge of the side being
                        ' picked for.
                        Dim fromEdge As Double = target - rightEdge
                        If form.Pick = "PickOffsetLeft" Then fromEdge = leftEdge - target
                        ' Mod keeps the sign of the distance, so a negative remainder is moved up
                        ' by one spacing: -0.3 with spacing 2 becomes 1.7, keeping the offset
                        ' within one spacing.
                        Dim offset As Object = fromEdge Mod config("Spacing")
                        If offset < 0 Then
                            config(form.Pick & "Offset") = offset + config("Spacing")
                        Else
                            config(form.Pick & "Offset") = offset
                        End If
                        config(form.Pick & "PickedNow") = True
                    Catch ex As Exception
                        ' Esc during the pick returns to the form.
                        If Not TypeOf ex Is Autodesk.Revit.Exceptions.OperationCanceledException Then Throw
                    End Try
                Case DialogResult.OK
                    Exit Do
                Case Else
                    Result = Result.Cancelled
                    Return
            End Select
        Loop

        Using t As New Transaction(doc, action)
            t.Start()
            Dim origin As XYZ = profile(0).GetEndPoint(0)
            Dim parts As New List(Of BeamSystem)
            ' The left part, beyond the split, lays its beams out from the left edge; the right part from the right edge.
            Dim sides As Integer() = {1, -1}
            Dim starts As Object() = {leftEdge - config("OffsetLeft"), rightEdge + config("OffsetRight")}
            For i As Integer = 0 To 1
                ' Left is a unit vector square to the normal, so the moved origin stays in the
                ' profile plane and its place across becomes starts(i), while its place along the
                ' beams stays the same.
                Dim sketch As SketchPlane = SketchPlane.Create(doc, Plane.CreateByNormalAndOrigin(normal, origin + left * (starts(i) - origin.DotProduct(left))))
                ' A profile that is not horizontal is created as a sloped system.
                Dim newSystem As BeamSystem = BeamSystem.Create(doc, ClipProfile(profile, left, split, sides(i)), sketch, system.Direction, Math.Abs(normal.Z) < 0.999999)
                newSystem.Level = system.Level
                newSystem.BeamType = system.BeamType
                newSystem.LayoutRule = New LayoutRuleFixedDistance(config("Spacing"), BeamSystemJustifyType.DirectionLine)
                parts.Add(newSystem)
            Next
            Dim newBeams As New List(Of Element)
            For Each oPart As BeamSystem In parts
                For Each id As ElementId In oPart.GetBeamIds()
                    newBeams.Add(doc.GetElement(id))
                Next
            Next
            ' The middle beam follows the split line across the original profile, with one beam
            ' for each stretch inside it.
            If config("InsertMiddleBeam") Then
                For Each line As Line In CrossingLines(profile, left, system.Direction, split)
                    newBeams.Add(CreateBeam(doc, line, system.BeamType, system.Level, ZJustification.Top))
                Next
            End If
            ' The first original beam's instance values go to every new beam; with no original
            ' beams the new ones keep their defaults.
            If beams.Count > 0 Then
                For Each beam As Element In newBeams
                    CopyParameters(beams(0), beam)
                Next
            End If
            ' The original system is deleted only after both parts exist, inside the same
            ' transaction.
            doc.Delete(system.Id)
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' The loops of the profile cut by the line at the split across the beams, keeping the side (1: beyond
    ''' the split, -1: before it).
    ''' </summary>
    Private Shared Function ClipProfile(ByVal profile As List(Of Curve), ByVal across As XYZ, ByVal split As Double, ByVal side As Integer) As List(Of Curve)
        Dim clipped As New List(Of Curve)
        Dim loop0 As Integer = 0
        For i As Integer = 0 To profile.Count - 1
            ' A loop ends at the curve whose end point returns to the start of the loop's first
            ' curve; curves after the last such closure belong to no loop and are dropped.
            If Not profile(i).GetEndPoint(1).IsAlmostEqualTo(profile(loop0).GetEndPoint(0), 0.000001) Then Continue For
            ' Only start points are kept, so each loop is handled as a polygon with straight
            ' edges.
            Dim points As New List(Of XYZ)
            For k As Integer = loop0 To i
                points.Add(profile(k).GetEndPoint(0))
            Next
            loop0 = i + 1
            Dim kept As New List(Of XYZ)
            For j As Integer = 0 To points.Count - 1
                Dim p As XYZ = points(j)
                Dim q As XYZ = points((j + 1) Mod points.Count)
                ' dp and dq are signed distances past the split, positive on the kept side.
                Dim dp As Double = (p.DotProduct(across) - split) * side
                Dim dq As Double = (q.DotProduct(across) - split) * side
                If dp >= 0 Then kept.Add(p)
                ' When an edge crosses the split, the crossing is added at the fraction dp / (dp -
                ' dq) of the edge; with dp 2 and dq -1, that is two thirds of the way from p to q.
                If (dp >= 0) <> (dq >= 0) Then kept.Add(p + (q - p) * (dp / (dp - dq)))
            Next
            ' Kept points are joined in order and closed back to the first; zero-length lines,
            ' such as one between a vertex on the split and a crossing at the same point, are
            ' skipped. A loop with nothing on the kept side adds no curves.
            For j As Integer = 0 To kept.Count - 1
                Dim p As XYZ = kept(j)
                Dim q As XYZ = kept((j + 1) Mod kept.Count)
                If p.DistanceTo(q) > 0.000001 Then clipped.Add(Line.CreateBound(p, q))
            Next
        Next
        Return clipped
    End Function

    ''' <summary>
    ''' The stretches inside the profile of the line along the direction at the given place across it.
    ''' </summary>
    Private Shared Function CrossingLines(ByVal profile As List(Of Curve), ByVal across As XYZ, ByVal direction As XYZ, ByVal at As Double) As List(Of Line)
        Dim crossings As New List(Of XYZ)
        For Each curve As Curve In profile
            Dim a As XYZ = curve.GetEndPoint(0)
            Dim b As XYZ = curve.GetEndPoint(1)
            Dim ta As Double = a.DotProduct(across)
            Dim tb As Double = b.DotProduct(across)
            ' Strict comparisons count a vertex on the line on one side only, so it is not counted
            ' twice; a crossing edge always has ta different from tb.
            If Not ((ta > at) <> (tb > at)) Then Continue For
            ' In order along the direction.
            Dim oCrossing As XYZ = a + (b - a) * ((at - ta) / (tb - ta))
            Dim k As Integer = crossings.Count
            ' Insertion sort keeps the crossings ordered by their place along the beams.
            While k > 0 AndAlso crossings(k - 1).DotProduct(direction) > oCrossing.DotProduct(direction)
                k -= 1
            End While
            crossings.Insert(k, oCrossing)
        Next
        Dim lines As New List(Of Line)
        ' Crossings are paired in order as entry and exit of the profile; for a convex profile
        ' there are two, giving one line, and an odd last crossing is left unpaired.
        For i As Integer = 0 To crossings.Count - 2 Step 2
            If crossings(i).DistanceTo(crossings(i + 1)) > 0.000001 Then lines.Add(Line.CreateBound(crossings(i), crossings(i + 1)))
        Next
        Return lines
    End Function

    ''' <summary>
    ''' Gives the beam the values of the source beam's instance parameters it also has.
    ''' </summary>
    Private Shared Sub CopyParameters(ByVal source As Element, ByVal target As Element)
        For Each param As Parameter In target.Parameters
            ' Parameters are matched by name, and any that are read-only, missing on the source or
            ' of a different storage type are skipped.
            Dim from As Parameter = source.LookupParameter(param.Definition.Name)
            If param.IsReadOnly OrElse from Is Nothing OrElse from.StorageType <> param.StorageType Then Continue For
            Select Case param.StorageType
                Case StorageType.Double : param.Set(from.AsDouble())
                Case StorageType.Integer : param.Set(from.AsInteger())
                Case StorageType.String : param.Set(from.AsString())
                Case StorageType.ElementId : param.Set(from.AsElementId())
            End Select
        Next
    End Sub

End Class
End Namespace
