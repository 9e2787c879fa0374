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
    ''' With framing beams selected, gives them FormSleeper's type, rotation and end cuts. Otherwise inserts a
    ''' sleeper between two picked points, laid on the slope of the beam the form's pick names: on the plane
    ''' rising at the form's slope angle from that beam's top, its section turned by the form's rotation.
    ''' </summary>
    Private Sub InsertUpdateSleeper()
        Dim uiDoc As UIDocument = uiApp.ActiveUIDocument
        Dim doc As Document = uiDoc.Document
        Dim beamTypes As List(Of FamilySymbolExt) = GetBeamTypes(doc)
        If beamTypes.Count = 0 Then
            Fail("Error_NoBeamTypes")
            Return
        End If
        Dim filter As New ElementCategorySelectionFilter({BuiltInCategory.OST_StructuralFraming}, True)
        Dim sleepers As New List(Of FamilyInstance)
        For Each id As ElementId In uiDoc.Selection.GetElementIds()
            If filter.AllowElement(doc.GetElement(id)) Then sleepers.Add(CType(doc.GetElement(id), FamilyInstance))
        Next
        Dim insertMode As Boolean = (sleepers.Count = 0)

        Dim config As New Dictionary(Of String, Object) From {
            {"BeamType", ""}, {"BeamB", MyParameter.GetValue(beamTypes(0).Symbol, "b")}, {"BeamH", MyParameter.GetValue(beamTypes(0).Symbol, "h", "d")},
            {"RotationAngle", 0.0}, {"LayOnSlopeAngle", 0.0}, {"CutAngleStart", 0.0}, {"CutAngleEnd", 0.0}}
        LoadLastValues("FormSleeper", config)
        Dim current As FamilySymbolExt = FindBeamTypeByName(beamTypes, config("BeamType"))
        Dim startPoint, endPoint As XYZ
        If insertMode Then
            startPoint = uiDoc.Selection.PickPoint(Mui.GetMuiText("Prompt_PickSleeperStart"))
            endPoint = uiDoc.Selection.PickPoint(Mui.GetMuiText("Prompt_PickSleeperEnd"))
            If New XYZ(endPoint.X - startPoint.X, endPoint.Y - startPoint.Y, 0).IsZeroLength() Then
                Fail("Error_SleeperPickTwoPoints")
                Return
            End If
        Else
            Dim first As FamilyInstance = sleepers(0)
            current = FindBeamType(beamTypes, first.Symbol)
            config("BeamB") = MyParameter.GetValue(first.Symbol, "b")
            config("BeamH") = MyParameter.GetValue(first.Symbol, "h", "d")
            config("RotationAngle") = first.get_Parameter(BuiltInParameter.STRUCTURAL_BEND_DIR_ANGLE).AsDouble()
            config("CutAngleStart") = SleeperCutAngle(first, 0)
            config("CutAngleEnd") = SleeperCutAngle(first, 1)
        End If

        Dim slopeBeam As FamilyInstance = Nothing
        Using form As New FormSleeper(insertMode, config) With {.beamTypes = beamTypes, .CurrentBeamType = current}
            Do
                Select Case form.ShowDialog()
                    Case DialogResult.OK
                        Exit Do
                    Case DialogResult.Retry
                        slopeBeam = CType(PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickSlopeBeam")), FamilyInstance)
                        Dim slope As (Low As XYZ, High As XYZ, Uphill As XYZ, Angle As Double) = SlopeOf(slopeBeam)
                        Dim angle As Double = 0
                        If slope.Uphill IsNot Nothing Then angle = slope.Angle
                        Dim axis As Line = SleeperAxis(startPoint, endPoint, slopeBeam, angle)
                        form.SetRotationAngleAndSlope(SleeperRotation(axis.Direction, SleeperSlopeNormal(slopeBeam, angle)), angle)
                        ' Plumb ends.
                        form.SetCutAngles(Math.Asin(axis.Direction.Z), Math.Asin(axis.Direction.Z))
                        form.SetPicked(True)
                    Case Else
                        Result = Result.Cancelled
                        Return
                End Select
            Loop
            current = CType(form.ComboBoxBeamType.SelectedItem, FamilySymbolExt)
        End Using
        config("BeamType") = current.ToString()
        SaveLastValues("FormSleeper", config)

        Using t As New Transaction(doc, action)
            t.Start()
            Dim sleeperType As FamilySymbol = GetBeamType(current.Symbol, config("BeamB"), config("BeamH"))
            If insertMode Then
                ' The sleeper's underside lies in the slope.
                sleepers.Add(CreateBeam(doc, SleeperAxis(startPoint, endPoint, slopeBeam, config("LayOnSlopeAngle")), sleeperType, doc.GetElement(slopeBeam.LevelId), ZJustification.Bottom))
            End If
            For Each sleeper As FamilyInstance In sleepers
                sleeper.ChangeTypeId(sleeperType.Id)
                sleeper.get_Parameter(BuiltInParameter.STRUCTURAL_BEND_DIR_ANGLE).Set(CDbl(config("RotationAngle")))
                CutSleeperEnd(sleeper, 0, config("CutAngleStart"))
                CutSleeperEnd(sleeper, 1, config("CutAngleEnd"))
            Next
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' The upward normal of the plane through the slope beam's top that rises at the angle the way the beam does.
    ''' </summary>
    Private Shared Function SleeperSlopeNormal(ByVal slopeBeam As FamilyInstance, ByVal angle As Double) As XYZ
        Dim uphill As XYZ = SlopeOf(slopeBeam).Uphill
        If uphill Is Nothing Then uphill = XYZ.BasisX
        Return XYZ.BasisZ * Math.Cos(angle) - uphill * Math.Sin(angle)
    End Function

    ''' <summary>
    ''' The two points moved plumb into the plane through the slope beam's top rising at the angle.
    ''' </summary>
    Private Shared Function SleeperAxis(ByVal start As XYZ, ByVal [end] As XYZ, ByVal slopeBeam As FamilyInstance, ByVal angle As Double) As Line
        Dim low As XYZ = SlopeOf(slopeBeam).Low
        Dim normal As XYZ = SleeperSlopeNormal(slopeBeam, angle)
        Return Line.CreateBound(OnSlope(start, low, normal), OnSlope([end], low, normal))
    End Function

    ''' <summary>
    ''' The point moved plumb into the plane through low with the normal.
    ''' </summary>
    Private Shared Function OnSlope(ByVal p As XYZ, ByVal low As XYZ, ByVal normal As XYZ) As XYZ
        Return New XYZ(p.X, p.Y, low.Z - (New XYZ(p.X, p.Y, low.Z) - low).DotProduct(normal) / normal.Z)
    End Function

    ''' <summary>
    ''' The cross-section rotation that turns the section's up direction (square to the axis, in its plumb plane)
    ''' to the normal.
    ''' </summary>
    Private Shared Function SleeperRotation(ByVal axis As XYZ, ByVal normal As XYZ) As Double
        Dim up As XYZ = (XYZ.BasisZ - axis * axis.Z).Normalize()
        Return Math.Atan2(-axis.CrossProduct(up).DotProduct(normal), up.DotProduct(normal))
    End Function

    ''' <summary>
    ''' Cuts the end of the beam by the plane through its end point that leans from square by the angle, about
    ''' the level line across the beam (the axis's slope angle gives a plumb end).
    ''' </summary>
    Private Shared Sub CutSleeperEnd(ByVal beam As FamilyInstance, ByVal [end] As Integer, ByVal angle As Double)
        If Math.Abs(angle) < 0.000001 AndAlso StructuralFramingUtils.GetEndReference(beam, [end]) Is Nothing Then Return
        Dim axis As Curve = CType(beam.Location, LocationCurve).Curve
        Dim direction As XYZ = (axis.GetEndPoint(1) - axis.GetEndPoint(0)).Normalize()
        Dim up As XYZ = (XYZ.BasisZ - direction * direction.Z).Normalize()
        Dim across As XYZ = direction.CrossProduct(up)
        Dim normal As XYZ = direction * Math.Cos(angle) - up * Math.Sin(angle)
        Dim point As XYZ = axis.GetEndPoint([end])
        Dim plane As ReferencePlane = beam.Document.Create.NewReferencePlane(point, point + across, normal.CrossProduct(across), beam.Document.ActiveView)
        StructuralFramingUtils.SetEndReference(beam, [end], plane.GetReference())
    End Sub

    ''' <summary>
    ''' The angle of the plane the end of the beam is cut by, as CutSleeperEnd takes it; 0 for a square end.
    ''' </summary>
    Private Shared Function SleeperCutAngle(ByVal beam As FamilyInstance, ByVal [end] As Integer) As Double
        Dim reference As Reference = StructuralFramingUtils.GetEndReference(beam, [end])
        If reference Is Nothing Then Return 0
        Dim axis As Curve = CType(beam.Location, LocationCurve).Curve
        Dim direction As XYZ = (axis.GetEndPoint(1) - axis.GetEndPoint(0)).Normalize()
        Dim up As XYZ = (XYZ.BasisZ - direction * direction.Z).Normalize()
        Dim normal As XYZ = CType(beam.Document.GetElement(reference), ReferencePlane).Normal
        If normal.DotProduct(direction) < 0 Then normal = -normal
        Return Math.Atan2(-normal.DotProduct(up), normal.DotProduct(direction))
    End Function

End Class
End Namespace
