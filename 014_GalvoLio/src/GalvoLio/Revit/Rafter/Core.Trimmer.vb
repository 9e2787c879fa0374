Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.ElementUtils.StorageClasses
Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Mui
Imports Tallenex.Revit.Libs

Namespace GalvoLio.Revit.Rafter
Partial Friend Class Core

    ''' <summary>
    ''' Inserts a trimmer from the start or end point of the first picked beam across to the second one, with
    ''' the size, rotation, z position and end cuts of FormTrimmer.
    ''' </summary>
    Private Sub InsertTrimmer()
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        Dim beamTypes As List(Of FamilySymbolExt) = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If
        Dim first As Element = PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickTrimmerFirstBeam"))
        Dim second As Element = PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickTrimmerSecondBeam"))
        Dim a As Line = AxisLine(first)
        Dim b As Line = AxisLine(second)
        If a Is Nothing OrElse b Is Nothing OrElse first.Id = second.Id Then
            Fail("Error_TrimmerPickTwoBeams")
            Return
        End If

        Dim config As New Dictionary(Of String, Object) From {
            {"BeamType", ""}, {"BeamB", MyParameter.GetValue(beamTypes(0).Symbol, "b")}, {"BeamH", MyParameter.GetValue(beamTypes(0).Symbol, "h", "d")},
            {"PlaceOnStart", True}, {"PlaceOnEnd", False}, {"RotationVertical", True}, {"RotationHorizontal", False}, {"RotationCustom", False},
            {"RotationAngle", 0.0}, {"VerticalCut", True}, {"VerticalMove", False}, {"VerticalNothing", False}, {"VerticalOffset", 0.0},
            {"HorizontalInside", True}, {"HorizontalOutside", False},
            {"CutStartNoCut", False}, {"CutStartBisection", False}, {"CutStartBisectionPerpendicular", False}, {"CutStartPerpendicular", False}, {"CutStartByAxis", True}, {"CutStartLikeOther", False},
            {"CutEndNoCut", False}, {"CutEndBisection", False}, {"CutEndBisectionPerpendicular", False}, {"CutEndPerpendicular", False}, {"CutEndByAxis", False}, {"CutEndLikeOther", True}}
        LoadLastValues("FormTrimmer", config)
        ' Both ends of the first beam can take the trimmer; at its upper end, or on a level beam, it stands vertical.
        Dim level As Boolean = Math.Abs(a.Direction.Z) < 0.000001
        config("PlaceOnStart_Enabled") = True
        config("PlaceOnEnd_Enabled") = True
        config("RotationVerticalOnlyOnStart") = level OrElse a.Direction.Z < 0
        config("RotationVerticalOnlyOnEnd") = level OrElse a.Direction.Z > 0

        Dim current As FamilySymbolExt = FindBeamTypeByName(beamTypes, config("BeamType"))
        Dim form As New FormTrimmer(True, config) With {.beamTypes = beamTypes, .CurrentBeamType = current}
        Do
            Select Case form.ShowDialog()
                Case DialogResult.Ignore
                    Try
                        Dim slope As Element = PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickSlopeBeam"))
                        Dim slopeLine As Line = AxisLine(slope)
                        If slopeLine IsNot Nothing Then form.SetRotationAngle(TrimmerRotation(TrimmerAxis(a, b, config), slopeLine.Direction))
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
        Dim beamType As FamilySymbolExt = CType(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt)
        config("BeamType") = beamType.ToString()
        SaveLastValues("FormTrimmer", config)

        Using t As New Transaction(doc, action)
            t.Start()
            Dim axis As Line = TrimmerAxis(a, b, config)
            Dim trimmer As FamilyInstance = CreateBeam(doc, axis, GetBeamType(beamType.Symbol, config("BeamB"), config("BeamH")), doc.GetElement(first.LevelId),
                                     CType(first.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger(), ZJustification))
            Dim rotation As Double = CDbl(config("RotationAngle"))
            trimmer.get_Parameter(BuiltInParameter.STRUCTURAL_BEND_DIR_ANGLE).Set(rotation)

            ' How far the top edge of the section stands out of the slope the two beams lie in, and at which angle.
            Dim slopeNormal As XYZ = axis.Direction.CrossProduct(a.Direction).Normalize()
            If slopeNormal.Z < 0 Then slopeNormal = -slopeNormal
            Dim section As (Width As XYZ, Up As XYZ) = TrimmerSection(axis.Direction, rotation)
            Dim out As Double = CDbl(config("BeamB")) / 2 * Math.Abs(section.Width.DotProduct(slopeNormal))
            Dim rise As Double = CDbl(config("VerticalOffset"))
            If config("VerticalMove") AndAlso slopeNormal.Z > 0 Then rise -= out / slopeNormal.Z
            If Math.Abs(rise) > 0 Then trimmer.Location.Move(XYZ.BasisZ * rise)
            If config("VerticalCut") AndAlso trimmer.LookupParameter("Top Cut Angle") IsNot Nothing Then
                trimmer.LookupParameter("Top Cut Angle").Set(Math.Atan2(Math.Abs(section.Width.DotProduct(slopeNormal)), Math.Abs(section.Up.DotProduct(slopeNormal))))
            End If

            Dim cutStart As String = TrimmerCut(config, "CutStart", "CutEnd")
            Dim cutEnd As String = TrimmerCut(config, "CutEnd", "CutStart")
            CutTrimmerEnd(trimmer, 0, cutStart, -axis.Direction, axis.GetEndPoint(0), a)
            CutTrimmerEnd(trimmer, 1, cutEnd, axis.Direction, axis.GetEndPoint(1), b)
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' The trimmer's axis: from the chosen end of the first beam, moved by half the trimmer's width into the beam
    ''' system or out of it, to the nearest point of the second beam's axis.
    ''' </summary>
    Private Shared Function TrimmerAxis(ByVal a As Line, ByVal b As Line, ByVal config As Dictionary(Of String, Object)) As Line
        Dim onStart As Boolean = CBool(config("PlaceOnStart"))
        Dim inward As XYZ = a.Direction
        Dim start As XYZ = a.GetEndPoint(0)
        If Not onStart Then
            inward = a.Direction * -1
            start = a.GetEndPoint(1)
        End If
        ' Half the trimmer's width into the beam system, or out of it.
        If CBool(config("HorizontalInside")) Then
            start = start + inward * (CDbl(config("BeamB")) / 2)
        Else
            start = start - inward * (CDbl(config("BeamB")) / 2)
        End If
        Return Line.CreateBound(start, Line.CreateUnbound(b.Origin, b.Direction).Project(start).XYZPoint)
    End Function

    ''' <summary>
    ''' The straight axis of the element, or Nothing.
    ''' </summary>
    Private Shared Function AxisLine(ByVal elem As Element) As Line
        If Not TypeOf elem.Location Is LocationCurve Then Return Nothing
        Return TryCast(CType(elem.Location, LocationCurve).Curve, Line)
    End Function

    ''' <summary>
    ''' The width and height directions of the trimmer's section, turned by its cross-section rotation.
    ''' </summary>
    Private Shared Function TrimmerSection(ByVal axis As XYZ, ByVal rotation As Double) As (Width As XYZ, Up As XYZ)
        Dim up As XYZ = (XYZ.BasisZ - axis * axis.Z).Normalize()
        Dim width As XYZ = axis.CrossProduct(up).Normalize()
        Return (width * Math.Cos(rotation) + up * Math.Sin(rotation), up * Math.Cos(rotation) - width * Math.Sin(rotation))
    End Function

    ''' <summary>
    ''' The cross-section rotation that lays the trimmer's top in the slope of a beam running in the direction.
    ''' </summary>
    Private Shared Function TrimmerRotation(ByVal axis As Line, ByVal direction As XYZ) As Double
        Dim slopeNormal As XYZ = axis.Direction.CrossProduct(direction)
        If slopeNormal.IsZeroLength() Then Return 0
        slopeNormal = slopeNormal.Normalize()
        Dim section As (Width As XYZ, Up As XYZ) = TrimmerSection(axis.Direction, 0)
        Return Math.Atan2(-section.Width.DotProduct(slopeNormal), section.Up.DotProduct(slopeNormal))
    End Function

    ''' <summary>
    ''' The cut chosen for one end ("CutStart" or "CutEnd"): NoCut, Bisection, BisectionPerpendicular,
    ''' Perpendicular or ByAxis; LikeOther takes the other end's.
    ''' </summary>
    Private Shared Function TrimmerCut(ByVal config As Dictionary(Of String, Object), ByVal prefix As String, ByVal otherPrefix As String) As String
        If CBool(config(prefix & "LikeOther")) Then prefix = otherPrefix
        For Each cut As String In {"NoCut", "Bisection", "BisectionPerpendicular", "Perpendicular", "ByAxis"}
            If CBool(config(prefix & cut)) Then Return cut
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Cuts the end of the trimmer that meets the next beam at the point by the plane the cut names: along the
    ''' next beam's axis, across it, or along or across the bisection of the two. Into is the trimmer's direction
    ''' into the point; an end that lies in the plane stays as it is.
    ''' </summary>
    Private Shared Sub CutTrimmerEnd(ByVal trimmer As FamilyInstance, ByVal [end] As Integer, ByVal cut As String, ByVal into As XYZ, ByVal point As XYZ, ByVal nextLine As Line)
        ' The next line runs on from the point towards its farther end.
        Dim onward As XYZ = nextLine.Direction
        If point.DistanceTo(nextLine.GetEndPoint(0)) > point.DistanceTo(nextLine.GetEndPoint(1)) Then onward = -nextLine.Direction
        Dim normal As XYZ
        Select Case cut
            Case "ByAxis" : normal = onward.CrossProduct(XYZ.BasisZ)
            Case "Perpendicular" : normal = onward
            Case "Bisection" : normal = into + onward
            Case "BisectionPerpendicular" : normal = into - onward
            Case Else : Return
        End Select
        If normal.IsZeroLength() OrElse Math.Abs(normal.Normalize().DotProduct(into)) < 0.000001 Then Return
        normal = normal.Normalize()
        Dim across As XYZ = XYZ.BasisX
        If Math.Abs(normal.Z) < 0.9 Then across = XYZ.BasisZ
        Dim inPlane As XYZ = normal.CrossProduct(across).Normalize()
        Dim plane As ReferencePlane = trimmer.Document.Create.NewReferencePlane(point, point + inPlane, normal.CrossProduct(inPlane), trimmer.Document.ActiveView)
        StructuralFramingUtils.SetEndReference(trimmer, [end], plane.GetReference())
    End Sub

End Class
End Namespace
