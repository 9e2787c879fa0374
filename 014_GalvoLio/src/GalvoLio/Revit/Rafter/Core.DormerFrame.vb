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
    ''' The three dormer frame families: the gable front, the side with one pitch and the side with two.
    ''' </summary>
    Public Shared ReadOnly DormerFrameFamilyNames As String() = {"Dormer Front Double", "Dormer Side Mono", "Dormer Side Double"}

    ''' <summary>
    ''' The picks of FormDormerFrame; each has its Picked, PickedNow and Info values.
    ''' </summary>
    Private Shared ReadOnly DormerFramePicks As String() = {"FramePickBeamPosition1", "FramePickBeamPosition2", "FramePickPitchTopLeft", "FramePickPitchTopRight",
        "FramePickPitchBottomLeft", "FramePickPitchBottomRight", "FramePickSetRidgeTop", "FramePickSetRidgeBottom", "OpeningPickElement"}

    ''' <summary>
    ''' Inserts a dormer frame of the chosen type on the beam or wall picked for its position, with the
    ''' values of FormDormerFrame as the frame's parameters; a dormer frame selected is updated instead, and
    ''' keeps its type and, unless a beam is picked for it, its place.
    ''' </summary>
    Private Sub InsertDormerFrame()
        ' Finds the three frame families by exact name, in the order of DormerFrameFamilyNames.
        ' FormDormerFrame and DormerFrameLoadTypes read families(0..2) in that order. If any
        ' family is absent, the command fails before the selection, the form or a transaction is
        ' touched.
        Dim doc As Document = uiApp.ActiveUIDocument.Document
        Dim families(DormerFrameFamilyNames.Length - 1) As Family
        For i As Integer = 0 To DormerFrameFamilyNames.Length - 1
            For Each oFamily As Family In New FilteredElementCollector(doc).OfClass(GetType(Family))
                If oFamily.Name = DormerFrameFamilyNames(i) Then
                    families(i) = oFamily
                    Exit For
                End If
            Next
            If families(i) Is Nothing Then
                Fail("Error_DormerFrameFamiliesMissing")
                Return
            End If
        Next
        ' Levels are keyed by the titles that FrameLevel holds, so config("FrameLevel") indexes
        ' this dictionary directly when the frame is placed.
        Dim levels As Dictionary(Of String, Level) = MyLevel.LevelList2(doc)
        Dim oFrame As FamilyInstance = Nothing
        ' Only instances of the three dormer families count. With several selected, the last one
        ' in the selection's order is updated; with none, a new frame is inserted.
        For Each id As ElementId In uiApp.ActiveUIDocument.Selection.GetElementIds()
            Dim oSelected As FamilyInstance = TryCast(doc.GetElement(id), FamilyInstance)
            If oSelected IsNot Nothing AndAlso DormerFrameFamilyNames.Contains(oSelected.Symbol.Family.Name) Then oFrame = oSelected
        Next
        Dim insertMode As Boolean = (oFrame Is Nothing)

        ' The values are layered: built-in defaults, then the values last saved for the form,
        ' then, when updating, the selected frame's own parameters. Each later source wins over
        ' the earlier ones.
        Dim remembered As Dictionary(Of String, Object) = DormerFrameConfig()
        LoadLastValues("FormDormerFrame", remembered)
        If Not insertMode Then
            ' The frame's own values, family, type and level; it stays where it is unless a beam is picked.
            LoadConfigFromParameters(oFrame, remembered)
            remembered("FrameFamily") = oFrame.Symbol.Family.Name
            remembered("FrameType") = oFrame.Symbol.Name
            remembered("FrameLevel") = MyLevel.Title(CType(doc.GetElement(oFrame.LevelId), Level))
            ' Manual positioning is forced and both beam options are cleared. The transaction's
            ' manual branch then keeps the frame's start and direction unless the user switches to
            ' a picked beam in the form.
            remembered("FramePositionManual") = True
            remembered("FramePositionByPickBeam1") = False
            remembered("FramePositionByPickBeam2") = False
        End If
        ' The family, type and level last used may not be in this model.
        Dim types As Dictionary(Of String, Dictionary(Of String, FamilySymbol)) = DormerFrameLoadTypes(families(0), families(1), families(2), insertMode)
        ' A remembered family that is not a key falls back to the front family. A missing type
        ' falls back to the first type listed for the family; if the family lists no types, the
        ' remembered name stays as it was.
        If Not types.ContainsKey(remembered("FrameFamily")) Then remembered("FrameFamily") = families(0).Name
        If Not types(remembered("FrameFamily")).ContainsKey(remembered("FrameType")) Then
            For Each sType As String In types(remembered("FrameFamily")).Keys
                remembered("FrameType") = sType
                Exit For
            Next
        End If
        ' A remembered level title that this model lacks, including the empty default, is replaced
        ' by the first level in the dictionary.
        If Not levels.ContainsKey(remembered("FrameLevel")) Then
            For Each sLevel As String In levels.Keys
                remembered("FrameLevel") = sLevel
                Exit For
            Next
        End If
        ' config is a copy, so the pick results added below live only for this run; only the keys
        ' of remembered are written back and saved at the end.
        Dim config As New Dictionary(Of String, Object)(remembered)
        ' Each pick starts unpicked with empty info, and every number a pick can write starts at
        ' 0.0. The keys therefore exist and hold Doubles before the form or any pick reads them.
        For Each pick As String In DormerFramePicks
            config(pick & "Picked") = False
            config(pick & "PickedNow") = False
            config(pick & "Info") = ""
        Next
        For Each pick As String In {"FramePickBeamPosition1", "FramePickBeamPosition2"}
            For Each value As String In {"BottomZ", "GirderOffset", "Length", "TopZ", "TopZFix", "Width", "Z"}
                config(pick & value) = 0.0
            Next
        Next
        For Each key As String In {"FramePickPitchTopLeftPitch", "FramePickPitchTopRightPitch", "FramePickPitchBottomLeftPitch", "FramePickPitchBottomRightPitch", "FramePickSetRidgeTopRidgeB",
                                   "FramePickSetRidgeTopRidgeCenterOffset", "FramePickSetRidgeTopSetRidgeDist", "FramePickSetRidgeTopTopRafterB", "FramePickSetRidgeTopTopRafterH",
                                   "FramePickSetRidgeBottomSetRidgeDist", "OpeningPickElementBottomZ", "OpeningPickElementDistFromStart", "OpeningPickElementTopZ", "OpeningPickElementWidth"}
            config(key) = 0.0
        Next
        ' Position beams default to a non-girder "Beam" with no level title, and the opening pick
        ' defaults to a window.
        For Each pick As String In {"FramePickBeamPosition1", "FramePickBeamPosition2"}
            config(pick & "IsGirder") = False
            config(pick & "LevelTitle") = ""
            config(pick & "Type") = "Beam"
        Next
        config("OpeningPickElementType") = "Window"

        ' The elements picked so far, by pick; the frame's place is taken from them.
        Dim picked As New Dictionary(Of String, Element)
        ' The form is shown again after each pick. Retry closes it so the user can pick in the
        ' model, PickForDormerFrame writes the result into config and picked, and the loop reopens
        ' the form.
        Dim form As New FormDormerFrame(insertMode, config, levels, families(0), families(1), families(2))
        Do
            Select Case form.ShowDialog()
                Case DialogResult.Retry
                    Try
                        ' Only the user's Esc is swallowed; any other exception from the pick
                        ' leaves the command.
                        PickForDormerFrame(form.Pick, config, picked, levels)
                    Catch ex As Exception
                        ' Esc during the pick returns to the form.
                        If Not TypeOf ex Is Autodesk.Revit.Exceptions.OperationCanceledException Then Throw
                    End Try
                Case DialogResult.OK
                    ' OK is accepted only while the chosen source type still exists in the
                    ' document; otherwise an error is shown and the form opens again. Any other
                    ' result cancels with nothing saved or changed.
                    If form.SourceSymbol.IsValidObject Then Exit Do
                    MuiMessageBox.ShowError("Error_DormerFrameTypePurged")
                Case Else
                    Result = Result.Cancelled
                    Return
            End Select
        Loop

        ' Only the form's own settings are copied back. Pick results, which are keys of config
        ' alone, are not saved, and SaveLastValues keeps only numbers, flags and texts.
        For Each key As String In New List(Of String)(remembered.Keys)
            remembered(key) = config(key)
        Next
        SaveLastValues("FormDormerFrame", remembered)

        ' The placement or move and the parameter values are committed together, so an exception
        ' in either leaves none of it in the model.
        Using t As New Transaction(doc, "Insert dormer frame")
            t.Start()
            If insertMode Then
                ' Revit requires a family type to be active before instances of it are placed. The
                ' new frame runs along DormerFrameLine on the chosen level as a non-structural
                ' instance.
                If Not form.SourceSymbol.IsActive Then form.SourceSymbol.Activate()
                oFrame = doc.Create.NewFamilyInstance(DormerFrameLine(config, picked, levels), form.SourceSymbol, levels(CStr(config("FrameLevel"))), StructuralType.NonStructural)
            ElseIf CBool(config("FramePositionManual")) Then
                ' Placed by hand, the frame keeps its start and direction and takes its length, level and offset.
                Dim oLine As Curve = CType(oFrame.Location, LocationCurve).Curve
                ' Example: a frame from (0,0,3) to (4,0,3), with its level at elevation 10, offset
                ' 0.5 and length 2, becomes (0,0,10.5) to (2,0,10.5). The direction comes from the
                ' old end points, so a tilt of the old line is kept.
                Dim oDirection As XYZ = (oLine.GetEndPoint(1) - oLine.GetEndPoint(0)).Normalize()
                Dim oStart As New XYZ(oLine.GetEndPoint(0).X, oLine.GetEndPoint(0).Y, levels(CStr(config("FrameLevel"))).ProjectElevation + CDbl(config("FrameOffset")))
                CType(oFrame.Location, LocationCurve).Curve = Line.CreateBound(oStart, oStart + oDirection * CDbl(config("FrameLength")))
            Else
                ' A frame updated by a picked beam is moved onto a line built from the elements
                ' picked during this run, in the same way a new frame is placed.
                CType(oFrame.Location, LocationCurve).Curve = DormerFrameLine(config, picked, levels)
            End If
            ' Runs after placing, so the instance parameters of the new or moved frame that share
            ' a name with a config key take the form's values.
            SetParametersFromConfig(oFrame, config)
            t.Commit()
        End Using
        Result = Result.Succeeded
    End Sub

    ''' <summary>
    ''' The frame's values before any type or last use gives its own (feet, radians).
    ''' </summary>
    Private Shared Function DormerFrameConfig() As Dictionary(Of String, Object)
        ' Lengths are in feet through Millimetres and pitches in radians: Math.PI / 4 is 45
        ' degrees. InsertDormerFrame replaces the empty FrameType and FrameLevel with the first
        ' ones available.
        Return New Dictionary(Of String, Object) From {
            {"FrameFamily", DormerFrameFamilyNames(0)}, {"FrameType", ""}, {"FramePitchTopLeft", Math.PI / 4}, {"FramePitchTopRight", Math.PI / 4},
            {"FramePitchBottomLeft", 0.0}, {"FramePitchBottomRight", 0.0}, {"FrameOrientationByPickPitchTopLeft", False}, {"FrameOrientationByPickPitchBottomLeft", False},
            {"FramePositionManual", False}, {"FramePositionByPickBeam1", True}, {"FramePositionByPickBeam2", False}, {"FramePositionByPickBeamX", "Start"},
            {"FramePositionByPickBeamY", "Center"}, {"FramePositionByPickBeamXFix", 0.0}, {"FramePositionByPickBeamYFix", 0.0}, {"FrameLevel", ""},
            {"FrameOffset", 0.0}, {"FrameLength", Millimetres(2000)}, {"FrameHeight", Millimetres(1500)}, {"FrameGirderOffset", 0.0}, {"FrameJustification", "Center"},
            {"OpeningTypeNone", True}, {"OpeningTypeWindow", False}, {"OpeningTypeDoor", False}, {"OpeningHeadHeight", Millimetres(1200)}, {"OpeningSillHeight", Millimetres(300)},
            {"OpeningDistFromStart", Millimetres(1000)}, {"OpeningWidth", Millimetres(800)}, {"OpeningHeadHeightFix", 0.0}, {"OpeningSillHeightFix", 0.0},
            {"OpeningDistFromStartFix", 0.0}, {"OpeningWidthFix", 0.0}, {"SetRidgeTop", False}, {"SetRidgeTopDist", Millimetres(1000)}, {"SetRidgeBottom", False},
            {"SetRidgeBottomDist", Millimetres(1000)}, {"TopRafterB", Millimetres(80)}, {"TopRafterH", Millimetres(200)}, {"TopRidgeB", Millimetres(100)}, {"TopRidgeCenterOffset", 0.0},
            {"FramingType", 0.0}, {"ExtendStudsToRafters", False}, {"CutStudsForRafters", False}, {"MirrorRafterConnections", False},
            {"VerticalStudSpacing", Millimetres(600)}, {"FrameDepth", Millimetres(120)}, {"VerticalStudWidth", Millimetres(60)}, {"TopPlateWidth", Millimetres(60)}, {"BottomPlateWidth", Millimetres(60)},
            {"BottomPlateQuantity", 1.0}, {"JustGableStudsSide", True}, {"JustGableStudsCenter", False}, {"JustVerticalStudsSide", True},
            {"JustVerticalStudsCenter", False}, {"JustJackStudsVertical", True}, {"JustJackStudsCenter", False}, {"RidgeStudExists", True},
            {"KingStudWidth", Millimetres(60)}, {"KingStudQuantity", 1.0}, {"TrimmingStudWidth", Millimetres(60)}, {"JackStudWidth", Millimetres(60)}, {"LintelPlateWidth", Millimetres(60)},
            {"LintelPlateDepth", Millimetres(200)}, {"LintelPlateQuantity", 1.0}, {"LintelPlateConfiguration", 0.0}, {"SillPlateWidth", Millimetres(60)},
            {"SillPlateQuantity", 1.0}, {"OpeningAdvanced", False}}
    End Function

    ''' <summary>
    ''' 304.8 millimetres make a foot, Revit's internal length unit, so 2000 mm gives about 6.5617
    ''' ft.
    ''' </summary>
    Private Shared Function Millimetres(ByVal value As Double) As Double
        Return value / 304.8
    End Function

    ''' <summary>
    ''' Runs the pick the form asked for and writes what was picked into its values.
    ''' </summary>
    Private Sub PickForDormerFrame(ByVal pick As String, ByVal config As Dictionary(Of String, Object), ByVal picked As Dictionary(Of String, Element),
                                   ByVal levels As Dictionary(Of String, Level))
        ' The categories follow the pick: windows and doors for the opening, framing or walls for
        ' the frame's position, and framing alone for rafter picks. Esc throws here, before config
        ' or picked is changed.
        Dim elem As Element
        If pick = "OpeningPickElement" Then
            elem = PickElement({BuiltInCategory.OST_Windows, BuiltInCategory.OST_Doors}, Mui.GetMuiText("Prompt_PickOpening"))
        ElseIf pick.StartsWith("FramePickBeamPosition") Then
            elem = PickElement({BuiltInCategory.OST_StructuralFraming, BuiltInCategory.OST_Walls}, Mui.GetMuiText("Prompt_PickDormerFramePosition"))
        Else
            elem = PickElement({BuiltInCategory.OST_StructuralFraming}, Mui.GetMuiText("Prompt_PickRafter"))
        End If
        ' A later pick of the same kind replaces the earlier one. The info shows the family and
        ' type text for family instances and the element name for others, such as walls.
        picked(pick) = elem
        config(pick & "Picked") = True
        config(pick & "PickedNow") = True
        If TypeOf elem Is FamilyInstance Then
            config(pick & "Info") = New FamilySymbolExt(CType(elem, FamilyInstance).Symbol).ToString()
        Else
            config(pick & "Info") = elem.Name
        End If

        ' Head and sill heights are relative to the opening's level, so the level's project
        ' elevation is added to make them absolute.
        If pick = "OpeningPickElement" Then
            Dim opening As FamilyInstance = CType(elem, FamilyInstance)
            Dim levelZ As Double = CType(elem.Document.GetElement(elem.LevelId), Level).ProjectElevation
            If opening.Category.Id.IntegerValue = BuiltInCategory.OST_Doors Then
                config(pick & "Type") = "Door"
            Else
                config(pick & "Type") = "Window"
            End If
            config(pick & "TopZ") = levelZ + opening.LookupParameter("Head Height").AsDouble()
            config(pick & "BottomZ") = levelZ + opening.LookupParameter("Sill Height").AsDouble()
            ' The width of the opening itself, else of its type.
            Dim oWidth As Parameter = opening.LookupParameter("Width")
            If oWidth Is Nothing Then oWidth = opening.Symbol.LookupParameter("Width")
            config(pick & "Width") = oWidth.AsDouble()
            ' DistFromStart is the opening's insert point projected on the frame's horizontal
            ' direction from the frame's start. With the start at (0,0,z), direction (1,0,0) and
            ' the opening at (1.5,0.2,z'), it is 1.5. It follows the frame line as the position
            ' picks stand at this moment.
            Dim frame As Line = DormerFrameLine(config, picked, levels)
            config(pick & "DistFromStart") = (CType(opening.Location, LocationPoint).Point - frame.GetEndPoint(0)).DotProduct(frame.Direction)
            Return
        End If

        ' The other picks need a location line, which framing and walls have. The slope ignores
        ' which end is higher: ends (0,0,0) and (4,0,3) give run 4 and slope Atan2(3, 4), about
        ' 0.6435 rad (36.87 degrees).
        Dim axis As Curve = CType(elem.Location, LocationCurve).Curve
        Dim p0 As XYZ = axis.GetEndPoint(0)
        Dim p1 As XYZ = axis.GetEndPoint(1)
        Dim run As Double = New XYZ(p1.X - p0.X, p1.Y - p0.Y, 0).GetLength()
        Dim slope As Double = Math.Atan2(Math.Abs(p1.Z - p0.Z), run)

        If pick.StartsWith("FramePickPitch") Then
            config(pick & "Pitch") = slope

        ElseIf pick.StartsWith("FramePickSetRidge") Then
            ' The ridge lies where the picked rafter ends at the top, measured along the frame from its start.
            Dim frame As Line = DormerFrameLine(config, picked, levels)
            ' The higher end is the top; with equal heights, p1 is used. SetRidgeDist is that
            ' point's distance along the frame from its start, and it is negative when the point
            ' lies behind the start.
            Dim top As XYZ = p1
            If p0.Z > p1.Z Then top = p0
            config(pick & "SetRidgeDist") = (top - frame.GetEndPoint(0)).DotProduct(frame.Direction)
            If pick = "FramePickSetRidgeTop" Then
                Dim rafter As FamilyInstance = CType(elem, FamilyInstance)
                ' The rafter's section is read as b and h, or d when the type has no h.
                config(pick & "TopRafterB") = MyParameter.GetValue(rafter.Symbol, "b")
                config(pick & "TopRafterH") = MyParameter.GetValue(rafter.Symbol, "h", "d")
                ' The ridge beam the rafter leans on: the nearest level beam at the rafter's top.
                Dim ridge As FamilyInstance = Nothing
                Dim ridgeAxis As Curve = Nothing
                ' Candidates are framing instances other than the rafter, on a location line whose
                ' ends differ in height by less than 0.0001 ft. Their axis must pass within half
                ' their own width plus the rafter depth of the rafter's top, and the closest one
                ' wins. Example: a ridge with b 0.33 ft and a rafter with h 0.66 ft is accepted up
                ' to 0.825 ft away.
                For Each oElem As Element In New FilteredElementCollector(elem.Document).OfCategory(BuiltInCategory.OST_StructuralFraming).WhereElementIsNotElementType()
                    Dim oBeam As FamilyInstance = TryCast(oElem, FamilyInstance)
                    If oBeam Is Nothing OrElse oBeam.Id = elem.Id OrElse Not TypeOf oBeam.Location Is LocationCurve Then Continue For
                    Dim oAxis As Curve = CType(oBeam.Location, LocationCurve).Curve
                    If Math.Abs(oAxis.GetEndPoint(0).Z - oAxis.GetEndPoint(1).Z) >= 0.0001 Then Continue For
                    If oAxis.Distance(top) > CDbl(MyParameter.GetValue(oBeam.Symbol, "b")) / 2 + CDbl(config(pick & "TopRafterH")) Then Continue For
                    If ridge Is Nothing OrElse oAxis.Distance(top) < ridgeAxis.Distance(top) Then
                        ridge = oBeam
                        ridgeAxis = oAxis
                    End If
                Next
                ' Without a ridge nearby, both ridge values stay zero.
                If ridge Is Nothing Then
                    config(pick & "RidgeB") = 0.0
                    config(pick & "RidgeCenterOffset") = 0.0
                Else
                    config(pick & "RidgeB") = MyParameter.GetValue(ridge.Symbol, "b")
                    ' The signed distance along the frame from the rafter's top to the nearest
                    ' point of the ridge axis.
                    config(pick & "RidgeCenterOffset") = (ridgeAxis.Project(top).XYZPoint - top).DotProduct(frame.Direction)
                End If
            End If

        Else
            ' The beam or wall the frame stands on: the frame's level, base and length come from it.
            Dim bottom, topZ As Double
            ' The frame length taken from the beam or wall is its horizontal run.
            config(pick & "Length") = run
            If TypeOf elem Is Wall Then
                ' A wall's location line lies at its base. Its top adds the unconnected height
                ' when the wall has that parameter; otherwise the top equals the base.
                bottom = Math.Min(p0.Z, p1.Z)
                topZ = bottom
                If elem.LookupParameter("Unconnected Height") IsNot Nothing Then topZ += elem.LookupParameter("Unconnected Height").AsDouble()
                config(pick & "Type") = "Wall"
                config(pick & "Width") = CType(elem, Wall).Width
                config(pick & "IsGirder") = False
                config(pick & "GirderOffset") = 0.0
            Else
                Dim beam As FamilyInstance = CType(elem, FamilyInstance)
                ' The section depth measured vertically on a sloped beam: h 0.8 ft at 30 degrees
                ' gives 0.8 / 0.866, about 0.924 ft.
                Dim depth As Double = CDbl(MyParameter.GetValue(beam.Symbol, "h", "d")) / Math.Cos(slope)
                ' By its Z justification, the beam's line runs at its top, centre, origin or
                ' bottom, indexed 0 to 3 here. The factor adds the part of the depth that lies
                ' above the line at its higher end. Example: bottom justified, higher end at 10
                ' and depth 0.924 give a top of 10.924 and a bottom of 10.
                Dim onTop As Integer = Array.IndexOf({ZJustification.Top, ZJustification.Center, ZJustification.Origin, ZJustification.Bottom},
                                          CType(beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger(), ZJustification))
                topZ = Math.Max(p0.Z, p1.Z) + depth * {0, 0.5, 0.5, 1}(onTop)
                bottom = topZ - depth
                ' A level beam is a girder: the frame's girder offset is its depth.
                Dim isGirder As Boolean = Math.Abs(p0.Z - p1.Z) < 0.0001
                config(pick & "Width") = MyParameter.GetValue(beam.Symbol, "b")
                config(pick & "IsGirder") = isGirder
                If isGirder Then
                    config(pick & "Type") = "Girder"
                    config(pick & "GirderOffset") = depth
                Else
                    config(pick & "Type") = "Beam"
                    config(pick & "GirderOffset") = 0.0
                End If
            End If
            ' Z starts equal to TopZ, and the TopZ correction left by any earlier pick is cleared
            ' to zero.
            config(pick & "TopZ") = topZ
            config(pick & "BottomZ") = bottom
            config(pick & "Z") = topZ
            config(pick & "TopZFix") = 0.0
            config(pick & "LevelTitle") = MyLevel.Title(CType(elem.Document.GetElement(elem.LevelId), Level))
        End If
    End Sub

    ''' <summary>
    ''' The frame's base line: from the insert point on the beam picked for its position, along that beam,
    ''' at the frame's level and offset, turned so that its start is on the side of a rafter picked for a left pitch.
    ''' </summary>
    Private Shared Function DormerFrameLine(ByVal config As Dictionary(Of String, Object), ByVal picked As Dictionary(Of String, Element),
                                            ByVal levels As Dictionary(Of String, Level)) As Line
        ' Beam 2 is used only when its option is set; otherwise, even when neither option is set,
        ' beam 1 is. That element must have been picked during this run.
        Dim pick As String = "FramePickBeamPosition1"
        If CBool(config("FramePositionByPickBeam2")) Then pick = "FramePickBeamPosition2"
        Dim axis As Curve = CType(picked(pick).Location, LocationCurve).Curve
        Dim p0 As XYZ = axis.GetEndPoint(0)
        Dim p1 As XYZ = axis.GetEndPoint(1)
        ' The direction is horizontal, so the frame stays level whatever the beam's slope. X
        ' selects the start (the default), the middle or the end.
        Dim direction As XYZ = New XYZ(p1.X - p0.X, p1.Y - p0.Y, 0).Normalize()
        Dim point As XYZ = p0
        Select Case CStr(config("FramePositionByPickBeamX"))
            Case "Middle" : point = (p0 + p1) / 2
            Case "End" : point = p1
        End Select
        ' Left or interior is the beam's left face, right or exterior its right face.
        Dim side As Double = 0.0
        ' Center and any other value keep the point on the axis. BasisZ crossed with the direction
        ' points to the left of the direction in plan.
        Select Case CStr(config("FramePositionByPickBeamY"))
            Case "Left", "Interior" : side = 1
            Case "Right", "Exterior" : side = -1
        End Select
        ' Example: a beam from (0,0) to (10,0) with width 0.4, X "Middle", Y "Left", X shift 0.5
        ' and Y shift 0.1 gives the point (5.5, 0.3).
        point += direction * CDbl(config("FramePositionByPickBeamXFix")) +
            XYZ.BasisZ.CrossProduct(direction) * (side * CDbl(config(pick & "Width")) / 2 + CDbl(config("FramePositionByPickBeamYFix")))
        ' The height comes only from the chosen level and the offset, not from the beam.
        Dim start As New XYZ(point.X, point.Y, levels(CStr(config("FrameLevel"))).ProjectElevation + CDbl(config("FrameOffset")))
        Dim frame As Line = Line.CreateBound(start, start + direction * CDbl(config("FrameLength")))
        ' Applies when orientation by a left pitch pick is set and that rafter has been picked.
        ' The frame is reversed when the rafter's midpoint projects more than half the frame
        ' length from the start, which puts the start on the rafter's side. Example: length 6.56
        ' ft with the midpoint 5 ft along gives 5 > 3.28, so the frame is reversed.
        For Each pitch As String In {"TopLeft", "BottomLeft"}
            If CBool(config("FrameOrientationByPickPitch" & pitch)) AndAlso picked.ContainsKey("FramePickPitch" & pitch) Then
                Dim rafter As Curve = CType(picked("FramePickPitch" & pitch).Location, LocationCurve).Curve
                If ((rafter.GetEndPoint(0) + rafter.GetEndPoint(1)) / 2 - start).DotProduct(direction) > frame.Length / 2 Then frame = CType(frame.CreateReversed(), Line)
            End If
        Next
        Return frame
    End Function

    ''' <summary>
    ''' Sets each parameter of the element named like a config value to that value (flags as 0 or 1).
    ''' </summary>
    Private Shared Sub SetParametersFromConfig(ByVal elem As Element, ByVal config As Dictionary(Of String, Object))
        ' Parameters are matched by name against config keys. Read-only ones and storage types
        ' other than Double, Integer and String are skipped, and doubles are set as they are, in
        ' feet or radians.
        For Each param As Parameter In elem.Parameters
            If param.IsReadOnly OrElse Not config.ContainsKey(param.Definition.Name) Then Continue For
            Dim value As Object = config(param.Definition.Name)
            Select Case param.StorageType
                Case StorageType.Double : param.Set(CDbl(value))
                Case StorageType.Integer
                    ' Flags become 0 or 1; other values for integer parameters go through CInt, so
                    ' 1.0 becomes 1.
                    If TypeOf value Is Boolean Then
                        If CBool(value) Then
                            param.Set(1)
                        Else
                            param.Set(0)
                        End If
                    Else
                        param.Set(CInt(value))
                    End If
                Case StorageType.String : param.Set(CStr(value))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The types of the three dormer frame families: family name, then type name. A frame being updated keeps
    ''' its type, so then only the types that frames use are listed.
    ''' </summary>
    Public Shared Function DormerFrameLoadTypes(ByVal familyFrontDouble As Family, ByVal familySideMono As Family, ByVal familySideDouble As Family,
                                                ByVal insertMode As Boolean) As Dictionary(Of String, Dictionary(Of String, FamilySymbol))
        ' The ids collected count an instance of any family in the document, not only frames.
        Dim types As New Dictionary(Of String, Dictionary(Of String, FamilySymbol))
        Dim lstUsed As New List(Of ElementId)
        For Each oInstance As FamilyInstance In New FilteredElementCollector(familyFrontDouble.Document).OfClass(GetType(FamilyInstance))
            lstUsed.Add(oInstance.GetTypeId())
        Next
        For Each family As Family In {familyFrontDouble, familySideMono, familySideDouble}
            types(family.Name) = New Dictionary(Of String, FamilySymbol)
            For Each id As ElementId In family.GetFamilySymbolIds()
                Dim symbol As FamilySymbol = CType(family.Document.GetElement(id), FamilySymbol)
                ' Types are keyed by name within each family.
                If insertMode OrElse lstUsed.Contains(id) Then types(family.Name)(symbol.Name) = symbol
            Next
        Next
        Return types
    End Function

    ''' <summary>
    ''' Copies the type's parameters into the config values of the same name.
    ''' </summary>
    Public Shared Sub DormerFrameLoadConfigFromType(ByVal frameType As FamilySymbol, ByVal config As Dictionary(Of String, Object))
        LoadConfigFromParameters(frameType, config)
    End Sub

    ''' <summary>
    ''' Copies the element's parameters into the config values of the same name.
    ''' </summary>
    Private Shared Sub LoadConfigFromParameters(ByVal elem As Element, ByVal config As Dictionary(Of String, Object))
        ' Iterates over a copy of the keys because config is written inside the loop. Keys the
        ' element gives no value for stay as they were. A nonzero value becomes True where the
        ' default is a Boolean; any other value is taken as GetValue returns it.
        For Each key As String In New List(Of String)(config.Keys)
            Dim value As Object = Tallenex.Revit.Libs.MyParameter.GetValue(elem, key)
            If value Is Nothing Then Continue For
            If TypeOf config(key) Is Boolean Then value = CInt(value) <> 0
            config(key) = value
        Next
    End Sub

    ''' <summary>
    ''' Saves the config as the default configuration of a frame type of the family: the type of the name
    ''' the user gives, made from frameType when the family has none of that name. Nothing when the user
    ''' cancels.
    ''' </summary>
    Public Shared Function DormerFrameCreateOrUpdateType(ByVal frameType As FamilySymbol, ByVal config As Dictionary(Of String, Object)) As FamilySymbol
        ' The input starts with the current type's name, and cancelling returns Nothing before
        ' anything changes.
        Dim name As String = frameType.Name
        If MuiMessageBox.ShowInput("DormerFrameSaveType_Title", "DormerFrameSaveType_Text", False, name) <> DialogResult.OK Then Return Nothing
        Dim doc As Document = frameType.Document
        Dim target As FamilySymbol = Nothing
        ' A type of the same name in the same family is overwritten rather than duplicated.
        For Each id As ElementId In frameType.Family.GetFamilySymbolIds()
            If doc.GetElement(id).Name = name Then
                target = CType(doc.GetElement(id), FamilySymbol)
                Exit For
            End If
        Next
        ' The method opens its own transaction, so it must run while no other transaction is open
        ' on the document.
        Using t As New Transaction(doc, "Save dormer frame type")
            t.Start()
            If target Is Nothing Then target = CType(frameType.Duplicate(name), FamilySymbol)
            ' Writes type parameters, so every frame of this type takes the new values.
            SetParametersFromConfig(target, config)
            t.Commit()
        End Using
        Return target
    End Function

    ''' <summary>
    ''' Deletes, when the user agrees, the types of the three families that no frame uses; each family
    ''' keeps at least one type.
    ''' </summary>
    Public Shared Sub DormerFramePurgeTypes(ByVal familyFrontDouble As Family, ByVal familySideMono As Family, ByVal familySideDouble As Family)
        Dim doc As Document = familyFrontDouble.Document
        Dim used As New List(Of ElementId)
        ' Used ids come from every family instance in the document.
        For Each oInstance As FamilyInstance In New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance))
            used.Add(oInstance.GetTypeId())
        Next
        Dim unused As New List(Of ElementId)
        For Each family As Family In {familyFrontDouble, familySideMono, familySideDouble}
            ' The types in order of their names; where none is used, the first is kept.
            Dim ids As New List(Of ElementId)
            ' The insertion sort by name keeps types of equal names in the document's order.
            For Each id As ElementId In family.GetFamilySymbolIds()
                Dim i As Integer = ids.Count
                While i > 0 AndAlso String.Compare(doc.GetElement(ids(i - 1)).Name, doc.GetElement(id).Name) > 0
                    i -= 1
                End While
                ids.Insert(i, id)
            Next
            Dim free As New List(Of ElementId)
            For Each id As ElementId In ids
                If Not used.Contains(id) Then free.Add(id)
            Next
            ' Only a family with no used type drops one entry from its list, so its first type by
            ' name is kept. Example: with types A, B and C and none used, B and C are deleted;
            ' with B used, A and C are deleted.
            If free.Count = ids.Count AndAlso free.Count > 0 Then free.RemoveAt(0)
            unused.AddRange(free)
        Next
        ' When there is nothing to delete, a notice is shown and no question is asked.
        If unused.Count = 0 Then
            MuiMessageBox.ShowNotice("Notice_DormerFrameNoTypesToPurge")
            Return
        End If
        ' Only Yes deletes; all unused types of the three families go in one transaction.
        If MuiMessageBox.ShowQuestion("Question_DormerFramePurgeTypes", buttons:=MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return
        Using t As New Transaction(doc, "Purge dormer frame types")
            t.Start()
            doc.Delete(unused)
            t.Commit()
        End Using
    End Sub

End Class
End Namespace
