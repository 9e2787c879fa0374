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
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim system = CType(PickElement({BuiltInCategory.OST_StructuralFramingSystem}, Mui.GetMuiText("Prompt_PickBeamSystem")), BeamSystem)
        Dim point = uiApp.ActiveUIDocument.Selection.PickPoint(Mui.GetMuiText("Prompt_PickSplitPoint"))

        Dim profile = system.Profile.Cast(Of Curve)().ToList()
        Dim normal = ProfileNormal(profile)
        Dim left = normal.CrossProduct(system.Direction).Normalize()
        Dim leftEdge = profile.Max(Function(c) c.GetEndPoint(0).DotProduct(left))
        Dim rightEdge = profile.Min(Function(c) c.GetEndPoint(0).DotProduct(left))
        Dim split = point.DotProduct(left)
        If split >= leftEdge - 0.0001 OrElse split <= rightEdge + 0.0001 Then
            Fail("Error_SplitPointOutsideBeamSystem")
            Return
        End If

        Dim beams = system.GetBeamIds().Select(Function(id) doc.GetElement(id)).ToList()
        Dim positions = beams.Select(Function(beam) CType(beam.Location, LocationCurve).Curve.GetEndPoint(0).DotProduct(left)).ToList()
        Dim spacing = CType(system.LayoutRule, LayoutRuleFixedDistance).Distance
        Dim config As New Dictionary(Of String, Object) From {
            {"LengthLeft", leftEdge - split}, {"LengthRight", split - rightEdge}, {"Spacing", spacing},
            {"OffsetLeft", If(positions.Count = 0, spacing, leftEdge - positions.Max())}, {"OffsetRight", If(positions.Count = 0, spacing, positions.Min() - rightEdge)},
            {"InsertMiddleBeam", False},
            {"PickOffsetLeftAlignLeft", False}, {"PickOffsetLeftAlignMiddle", True}, {"PickOffsetLeftAlignRight", False},
            {"PickOffsetRightAlignLeft", False}, {"PickOffsetRightAlignMiddle", True}, {"PickOffsetRightAlignRight", False},
            {"PickOffsetLeftPickedNow", False}, {"PickOffsetRightPickedNow", False}, {"PickOffsetLeftOffset", 0.0}, {"PickOffsetRightOffset", 0.0}}

        Dim form As New FormSplitBeamSystem(config)
        Do
            Select Case form.ShowDialog()
                Case DialogResult.Retry
                    Try
                        Dim member = PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickFramingMember"))
                        ' The new beams line up with the picked member's left face, axis or right face.
                        Dim width = CDbl(MyParameter.GetValue(CType(member, FamilyInstance).Symbol, "b"))
                        Dim beamWidth = CDbl(MyParameter.GetValue(system.BeamType, "b"))
                        Dim target = CType(member.Location, LocationCurve).Curve.GetEndPoint(0).DotProduct(left)
                        If config(form.Pick & "AlignLeft") Then target += (width - beamWidth) / 2
                        If config(form.Pick & "AlignRight") Then target -= (width - beamWidth) / 2
                        Dim offset = If(form.Pick = "PickOffsetLeft", leftEdge - target, target - rightEdge) Mod config("Spacing")
                        config(form.Pick & "Offset") = If(offset < 0, offset + config("Spacing"), offset)
                        config(form.Pick & "PickedNow") = True
                    Catch ex As Autodesk.Revit.Exceptions.OperationCanceledException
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
            Dim origin = profile(0).GetEndPoint(0)
            Dim parts As New List(Of BeamSystem)
            For Each part In {(Side:=1, Start:=leftEdge - config("OffsetLeft")), (Side:=-1, Start:=rightEdge + config("OffsetRight"))}
                Dim sketch = SketchPlane.Create(doc, Plane.CreateByNormalAndOrigin(normal, origin + left * (part.Start - origin.DotProduct(left))))
                Dim newSystem = BeamSystem.Create(doc, ClipProfile(profile, left, split, part.Side), sketch, system.Direction, Math.Abs(normal.Z) < 0.999999)
                newSystem.Level = system.Level
                newSystem.BeamType = system.BeamType
                newSystem.LayoutRule = New LayoutRuleFixedDistance(config("Spacing"), BeamSystemJustifyType.DirectionLine)
                parts.Add(newSystem)
            Next
            Dim newBeams = parts.SelectMany(Function(s) s.GetBeamIds()).Select(Function(id) doc.GetElement(id)).ToList()
            If config("InsertMiddleBeam") Then
                For Each line In CrossingLines(profile, left, system.Direction, split)
                    newBeams.Add(CreateBeam(doc, line, system.BeamType, system.Level, ZJustification.Top))
                Next
            End If
            If beams.Count > 0 Then
                For Each beam In newBeams
                    CopyParameters(beams(0), beam)
                Next
            End If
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
        Dim loop0 = 0
        For i = 0 To profile.Count - 1
            If Not profile(i).GetEndPoint(1).IsAlmostEqualTo(profile(loop0).GetEndPoint(0), 0.000001) Then Continue For
            Dim points = profile.GetRange(loop0, i - loop0 + 1).Select(Function(c) c.GetEndPoint(0)).ToList()
            loop0 = i + 1
            Dim kept As New List(Of XYZ)
            For j = 0 To points.Count - 1
                Dim p = points(j), q = points((j + 1) Mod points.Count)
                Dim dp = (p.DotProduct(across) - split) * side, dq = (q.DotProduct(across) - split) * side
                If dp >= 0 Then kept.Add(p)
                If (dp >= 0) <> (dq >= 0) Then kept.Add(p + (q - p) * (dp / (dp - dq)))
            Next
            For j = 0 To kept.Count - 1
                Dim p = kept(j), q = kept((j + 1) Mod kept.Count)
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
        For Each curve In profile
            Dim a = curve.GetEndPoint(0), b = curve.GetEndPoint(1)
            Dim ta = a.DotProduct(across), tb = b.DotProduct(across)
            If (ta > at) <> (tb > at) Then crossings.Add(a + (b - a) * ((at - ta) / (tb - ta)))
        Next
        crossings = crossings.OrderBy(Function(p) p.DotProduct(direction)).ToList()
        Dim lines As New List(Of Line)
        For i = 0 To crossings.Count - 2 Step 2
            If crossings(i).DistanceTo(crossings(i + 1)) > 0.000001 Then lines.Add(Line.CreateBound(crossings(i), crossings(i + 1)))
        Next
        Return lines
    End Function

    ''' <summary>
    ''' Gives the beam the values of the source beam's instance parameters it also has.
    ''' </summary>
    Private Shared Sub CopyParameters(ByVal source As Element, ByVal target As Element)
        For Each param As Parameter In target.Parameters
            Dim from = source.LookupParameter(param.Definition.Name)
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
