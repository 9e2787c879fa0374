Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.TrussRT.Commands

''' <summary>
''' The truss model commands on the sample roof (30 × 20 ft, 30° on every side, its lines at 3 m,
''' 300 mm offset, 500 mm overhangs).
''' </summary>
Public Class TrussModelTests

    ''' <summary>
    ''' Foot length of one millimetre (1 / 304.8); for example, 500 * Mm ≈ 1.6404 ft for the roof's
    ''' overhangs.
    ''' </summary>
    Private Shared ReadOnly Mm As Double = 1 / 304.8
    ''' <summary>
    ''' Height in feet of the roof's lines, the 3 m given in the summary: 3000 × 1/304.8 = 9.8425…
    ''' ft. Every truss and model line placed in these tests sits at this Z.
    ''' </summary>
    Private Shared ReadOnly Z As Double = 9.84251968503937

    ''' <summary>
    ''' Runs a command by its action name through Core's protected start and returns the Core. A
    ''' test can then read both Result and message, as the failure checks below do.
    ''' </summary>
    Friend Shared Function Run(uiApp As UIApplication, action As String) As Core
        Dim core As New Core With {.uiApp = uiApp, .action = action}
        core.StartProtected()
        Return core
    End Function

    Private Shared Function [Get](doc As Document, id As Integer) As Element
        Return doc.GetElement(New ElementId(id))
    End Function

    Private Shared Function Value(element As Element, name As String) As Double
        Return element.LookupParameter(name).AsDouble()
    End Function

    ''' <summary>
    ''' Places trusses of the type across the roof at each x, with a 10° pitch and no heel.
    ''' </summary>
    Private Shared Function Place(uiApp As UIApplication, typeId As Integer, ParamArray xs As Double()) As List(Of ElementId)
        Dim doc = uiApp.ActiveUIDocument.Document
        Using t As New Transaction(doc, "Trusses")
            t.Start()
            ' All trusses go in one transaction, each from (x, 0, Z) to (x, 20, Z) across the
            ' roof's 20 ft width, on level element 4. Both pitches are 10° (0.1745 rad), so a
            ' change to the roof's 30° shows that an update ran. Ids come back in the order of xs.
            Dim ids = xs.Select(Function(x) Core.PlaceTruss(CType([Get](doc, typeId), FamilySymbol), CType([Get](doc, 4), Level), New XYZ(x, 0, Z), New XYZ(x, 20, Z),
                New Dictionary(Of String, Object) From {{"PitchLeft", 10 * Math.PI / 180}, {"PitchRight", 10 * Math.PI / 180}}).Id).ToList()
            t.Commit()
            Return ids
        End Using
    End Function

    ''' <summary>
    ''' A grid of the type along the roof's west line, its values locked to the roof except the
    ''' heel, with its common trusses.
    ''' </summary>
    Friend Shared Function GridModel(Optional typeId As Integer = 41, Optional onRoof As Boolean = True) As UIApplication
        Dim uiApp = Model.Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim line = Function(id As Integer) CType([Get](doc, id), ModelLine)
        Using t As New Transaction(doc, "Grid")
            t.Start()
            Dim roof = CType([Get](doc, 50), FootPrintRoof)
            Dim grid = Core.PlaceGrid(CType([Get](doc, typeId), FamilySymbol), CType([Get](doc, 4), Level), CType(line(54).GeometryCurve, Line), roof, line(54), line(53), line(51))
            ' ReadGrid gives the grid's values as a dictionary, which is edited below and written
            ' back with WriteGrid.
            Dim config = Core.ReadGrid(grid)
            ' ToList takes the keys first. Every Locked_ key is then set True except
            ' Locked_HeelHeight, so the roof update overwrites the locked values but not the heel.
            For Each key In config.Keys.Where(Function(k) k.StartsWith("Locked_")).ToList()
                config(key) = key <> "Locked_HeelHeight"
            Next
            ' Spacing and heel are given as millimetre text; the heel is later read back as 250 *
            ' Mm.
            config("Spacing") = "600"
            config("HeelHeight") = "250"
            ' The roof values go into the dictionary before WriteGrid. UpdateGridFromRoof also
            ' receives the grid type's "End Type" text.
            Core.UpdateGridFromRoof(config, roof, CType([Get](doc, typeId), FamilySymbol).LookupParameter("End Type").AsString())
            Core.WriteGrid(grid, config)
            ' Generated trusses of the Common group use type 30.
            Core.GenerateGridTrusses(grid, New Dictionary(Of String, FamilySymbol) From {{"Common", CType([Get](doc, 30), FamilySymbol)}})
            ' With onRoof False, the grid's Roof is cleared only after its trusses exist, which
            ' gives a grid with trusses that is attached to no roof.
            If Not onRoof Then grid.LookupParameter("Roof").Set(ElementId.InvalidElementId)
            t.Commit()
        End Using
        Return uiApp
    End Function

    Friend Shared Function Grid(doc As Document) As Element
        ' First throws if no instance passes Core.IsGrid, so this is called only on models made by
        ' GridModel.
        Return New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).First(AddressOf Core.IsGrid)
    End Function

    ''' <summary>
    ''' The grid takes the roof's new pitch, which is locked, and keeps its heel, which is not; its
    ''' trusses are laid out again with the new pitch and, updated from the roof, take its heel.
    ''' </summary>
    <Fact>
    Public Sub GridUpdatesFromItsRoof()
        Dim uiApp = GridModel()
        Dim doc = uiApp.ActiveUIDocument.Document
        Using t As New Transaction(doc, "Roof")
            ' The roof is changed after the grid was made: 35° on each of its four lines and a 400
            ' mm level offset, so the grid now differs from it.
            t.Start()
            Dim roof = CType([Get](doc, 50), FootPrintRoof)
            For Each id In {51, 52, 53, 54}
                roof.set_SlopeAngle(CType([Get](doc, id), ModelCurve), 35 * Math.PI / 180)
            Next
            roof.get_Parameter(BuiltInParameter.ROOF_LEVEL_OFFSET_PARAM).Set(400 * Mm)
            t.Commit()
        End Using
        ' The grid is put in the selection for the command to act on.
        uiApp.ActiveUIDocument.Selection.SetElementIds({Grid(doc).Id})

        Assert.Equal(Result.Succeeded, Run(uiApp, "Modify3DGridAutoB").Result)

        Dim saved = Model.Saved(uiApp)
        ' Pitch is locked, so the grid's SidePitch follows the roof from 30° to 35°.
        Assert.Equal(35 * Math.PI / 180, Value(Grid(saved), "SidePitch"), 9)
        Dim trusses = Core.GridTrusses(Grid(saved))
        ' The grid's trusses are laid out again, 15 of them, each with the new 35° pitch.
        Assert.Equal(15, trusses.Count)
        Assert.All(trusses, Sub(t) Assert.Equal(35 * Math.PI / 180, Value(t, "PitchLeft"), 9))
        ' The heel splits. The grid keeps its unlocked 250 mm, while each truss takes the roof's
        ' 400 mm offset, so the trusses are updated from the roof rather than copied from the
        ' grid.
        Assert.Equal(250 * Mm, Value(Grid(saved), "HeelHeight"), 9)
        Assert.All(trusses, Sub(t) Assert.Equal(400 * Mm, Value(t, "HeelHeight"), 9))
        Assert.All(trusses, Sub(t) Assert.Equal(500 * Mm, Value(t, "OverhangStart"), 9))
    End Sub

    ''' <summary>
    ''' A hip end grid has girders at its set back, hip end trusses up to where the hips meet the
    ''' ridge (10 ft from each end) and jacks from the walls.
    ''' </summary>
    <Fact>
    Public Sub HipGridLaysOutGirdersHipEndsAndJacks()
        ' Type 42 gives the hip end grid, and the layout is read from that grid.
        Dim doc = GridModel(42).ActiveUIDocument.Document

        Dim layout = Core.GridLayout(CType(Grid(doc), FamilyInstance))

        ' For one group, the x of each start, rounded to 2 places, in layout order.
        Dim at = Function(group As String) layout.Where(Function(p) p.Group = group).Select(Function(p) Math.Round(p.Start.X, 2)).ToList()
        ' Girders stand 1200 mm (3.937 ft) in from each end of the 30 ft roof: 3.94, and 30 −
        ' 3.937 = 26.06.
        Assert.Equal({3.94, 26.06}, at("HipGirder"))
        ' Hip ends lie on one 600 mm (1.9685 ft) step counted from the first girder. That gives
        ' 5.91, 7.87 and 9.84 before the hips meet the ridge at 10 ft, then 3.937 + 9 × 1.9685 =
        ' 21.65, 23.62 and 25.59 after they meet it again at 20 ft.
        Assert.Equal({5.91, 7.87, 9.84, 21.65, 23.62, 25.59}, at("HipEnd"))
        Assert.True(at("Common").All(Function(x) x > 10 AndAlso x < 20))
        ' One jack starts at x = 0 and y 10.16 ft; x is compared exactly, y after rounding.
        Dim jack = layout.First(Function(p) p.Group = "Jack" AndAlso p.Start.X = 0 AndAlso Math.Round(p.Start.Y, 2) = 10.16)
        ' The jack ends short of the girder by half a 45 mm width: 1200 − 22.5 = 1177.5 mm, in
        ' feet.
        Assert.Equal(1200 * Mm - 45 / 2 * Mm, jack.End.X, 9)
    End Sub

    ''' <summary>
    ''' The hidden truss editor takes the roof's pitch, heel and overhangs onto the picked truss.
    ''' </summary>
    <Fact>
    Public Sub TrussUpdatesFromTheRoofOverIt()
        Dim uiApp = Model.Open()
        ' One truss of type 30 at x = 12, with 10° pitches and no heel; its id is queued as the
        ' pick the command asks for.
        Dim id = Place(uiApp, 30, 12)(0)
        uiApp.ActiveUIDocument.Selection.QueuePick(id.ToString())

        Assert.Equal(Result.Succeeded, New UpdateMultiPanelTruss().Start(uiApp, Nothing, False))

        Dim truss = Model.Saved(uiApp).GetElement(id)
        ' Roof values replace the placed ones: 30° on both sides instead of 10°, the 300 mm offset
        ' as heel, and the 500 mm overhang.
        Assert.Equal(30 * Math.PI / 180, Value(truss, "PitchLeft"), 9)
        Assert.Equal(30 * Math.PI / 180, Value(truss, "PitchRight"), 9)
        Assert.Equal(300 * Mm, Value(truss, "HeelHeight"), 9)
        Assert.Equal(500 * Mm, Value(truss, "OverhangEnd"), 9)
    End Sub

    ''' <summary>
    ''' A jack short of the girder ends on it; a truss bearing on walls at both ends stays.
    ''' </summary>
    <Fact>
    Public Sub JackConnectsToTheGirderItMeets()
        Dim uiApp = Model.Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        ' A girder at x = 4 and a common truss at x = 12, both spanning the full 20 ft.
        Dim girder = Place(uiApp, 30, 4)(0)
        Dim common = Place(uiApp, 30, 12)(0)
        Dim jack As ElementId
        Using t As New Transaction(doc, "Jack")
            t.Start()
            ' The jack runs from x = 0 to x = 3 at y = 10, ending 1 ft short of the girder.
            jack = Core.PlaceTruss(CType([Get](doc, 33), FamilySymbol), CType([Get](doc, 4), Level), New XYZ(0, 10, Z), New XYZ(3, 10, Z), New Dictionary(Of String, Object)).Id
            t.Commit()
        End Using
        ' Only the jack and the common truss are selected; the girder is not, yet the jack must
        ' end on it.
        uiApp.ActiveUIDocument.Selection.SetElementIds({jack, common})

        Assert.Equal(Result.Succeeded, Run(uiApp, "UpdateTrussConnections").Result)

        Dim saved = Model.Saved(uiApp)
        ' The jack's span now ends at (4, 10, Z) on the girder's line, and its SupportedBy holds
        ' the girder's id.
        Assert.True(New XYZ(4, 10, Z).IsAlmostEqualTo(Core.SpanLine(CType(saved.GetElement(jack), FamilyInstance)).GetEndPoint(1)))
        Assert.Equal(girder, saved.GetElement(jack).LookupParameter("SupportedBy").AsElementId())
        ' The common truss, bearing on walls at both ends, keeps its 20 ft span and no
        ' SupportedBy.
        Assert.Equal(20, Core.SpanLine(CType(saved.GetElement(common), FamilyInstance)).Length, 9)
        Assert.Equal(ElementId.InvalidElementId, saved.GetElement(common).LookupParameter("SupportedBy").AsElementId())
    End Sub

    <Fact>
    Public Sub TrussesAreNumberedInTheirOrderAcrossTheRoof()
        Dim uiApp = Model.Open()
        ' Trusses are placed at x = 20, 5 and 12, in that order.
        Dim ids = Place(uiApp, 30, 20, 5, 12)

        Assert.Equal(Result.Succeeded, New SortTrusses().Start(uiApp, Nothing, False))

        Dim saved = Model.Saved(uiApp)
        ' Marks follow x, not placement order: 5 → "1", 12 → "2", 20 → "3". The ids in placement
        ' order therefore read "3", "1", "2".
        Assert.Equal({"3", "1", "2"}, ids.Select(Function(id) saved.GetElement(id).get_Parameter(BuiltInParameter.ALL_MODEL_MARK).AsString()))
    End Sub

    ''' <summary>
    ''' The truss editor asks for the roof and shows its values and the web profiles the group's
    ''' families offer (the side ones, and the middle ones without a king post); the cantilevered
    ''' truss takes the values, the other family of its group and the cantilever detail chosen.
    ''' </summary>
    <Fact>
    Public Sub ModifiedTrussTakesTheRoofPickedInTheEditor()
        Dim uiApp = Model.Open()
        Dim id = Place(uiApp, 30, 12)(0)
        Using t As New Transaction(uiApp.ActiveUIDocument.Document, "Cantilever")
            t.Start()
            ' Cantilever set to 1 makes this the cantilevered truss, whose cantilever detail is
            ' chosen below.
            uiApp.ActiveUIDocument.Document.GetElement(id).LookupParameter("Cantilever").Set(1)
            t.Commit()
        End Using
        uiApp.ActiveUIDocument.Selection.QueuePick(id.ToString())
        ' Two picks are queued in order: first the truss, then element 50, the roof the editor
        ' asks for.
        uiApp.ActiveUIDocument.Selection.QueuePick("50")
        Dim shown As Double
        Dim side, middle As List(Of String)
        ' The first editor handler only clicks update-from-roof; the second reads what the editor
        ' then shows and ends with OK.
        Ui.When(Of FormModifyTruss)(Sub(f) f.ButtonUpdateTrussFromRoof.PerformClick())
        Ui.When(Of FormModifyTruss)(Sub(f)
                                        shown = f.TextBoxPitchLeft.GuiValue
                                        side = f.ComboBoxWebProfile2Right.Items.Cast(Of String)().ToList()
                                        middle = f.ComboBoxWebProfile1Middle.Items.Cast(Of String)().ToList()
                                        ' The family is switched to "TrussB_Common 2 Panels" of
                                        ' the same group before OK; its type is expected as
                                        ' element 32.
                                        f.ComboBoxTrussType.SelectedItem = "TrussB_Common 2 Panels"
                                        ' Cantilever settings are opened before OK, and the
                                        ' cantilever form's wedge choice is asserted on the truss
                                        ' below.
                                        f.ButtonCantileverSettings.PerformClick()
                                        f.ButtonOK.PerformClick()
                                    End Sub)
        Ui.When(Of FormModifyTrussCantilever)(Sub(f)
                                                  f.CheckBoxCantilWedge.Checked = True
                                                  f.ButtonOK.PerformClick()
                                              End Sub)

        Dim result = New ModifyTrussReplaceWithNew().Start(uiApp, Nothing, False)

        Assert.True(Ui.Done())
        Assert.Equal(Result.Succeeded, result)
        Assert.Equal(30 * Math.PI / 180, shown, 9)
        ' Five web profiles are offered for the middle; the side list has those five plus modfan.
        Dim offered = {"web_profile_1_fink", "web_profile_2_queen", "web_profile_3_howe", "web_profile_4_pratt", "web_profile_5_fan"}
        Assert.Equal(offered.Concat({"web_profile_6_modfan"}), side)
        Assert.Equal(offered, middle)
        Dim truss = CType(Model.Saved(uiApp).GetElement(id), FamilyInstance)
        Assert.Equal(30 * Math.PI / 180, Value(truss, "PitchLeft"), 9)
        ' The truss now has type 32, from the other family of its group.
        Assert.Equal(32, truss.Symbol.Id.IntegerValue)
        Assert.Equal(1, truss.LookupParameter("CantilWedge").AsInteger())
    End Sub

    ''' <summary>
    ''' A truss made along a model line under the roof, in a new family of the group.
    ''' </summary>
    <Fact>
    Public Sub TrussIsCreatedAlongTheLineInANewFamily()
        Dim uiApp = Model.Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim line As ElementId
        Using t As New Transaction(doc, "Line")
            t.Start()
            ' A model line at x = 5, from y = 0 to 20, at the roof lines' height Z, under the
            ' roof.
            line = doc.Create.NewModelCurve(Autodesk.Revit.DB.Line.CreateBound(New XYZ(5, 0, Z), New XYZ(5, 20, Z)), Nothing).Id
            t.Commit()
        End Using
        uiApp.ActiveUIDocument.Selection.QueuePick(line.ToString())
        Ui.When(Of FormModifyTruss)(Sub(f)
                                        f.RadioButtonNewFamily.PerformClick()
                                        ' "Attic" is the custom part of the new family's name,
                                        ' which becomes "TrussB_Common Attic".
                                        f.TextBoxNewFamilyNameCustomPart.Text = "Attic"
                                        f.ButtonOK.PerformClick()
                                    End Sub)

        Dim result = New CreateTrussFromProfile().Start(uiApp, Nothing, False)

        Assert.True(Ui.Done())
        Assert.Equal(Result.Succeeded, result)
        Dim saved = Model.Saved(uiApp)
        ' The new family holds one type, named like the type it came from.
        Assert.Equal({"45x145-45x145-45x95-45x95"}, Model.TypeNames(saved, "TrussB_Common Attic"))
        Dim truss = Core.Trusses(saved).Single()
        Assert.Equal("TrussB_Common Attic", truss.Symbol.FamilyName)
        ' The truss follows the 20 ft line and takes the roof's 30° pitch.
        Assert.Equal(20, Core.SpanLine(truss).Length, 9)
        Assert.Equal(30 * Math.PI / 180, Value(truss, "PitchLeft"), 9)
    End Sub

    ''' <summary>
    ''' The truss the profile editor's event creates takes the profile of the roof over its line,
    ''' here 35° with a 400 mm offset.
    ''' </summary>
    <Fact>
    Public Sub ProfileEditorTrussTakesTheRoofProfile()
        Dim doc = Model.Open().ActiveUIDocument.Document
        Dim line As ModelLine
        Using t As New Transaction(doc, "Roof and line")
            ' Same roof changes as in the grid test, 35° and a 400 mm offset, plus a line at x = 5
            ' for the truss, all in one transaction.
            t.Start()
            Dim roof = CType([Get](doc, 50), FootPrintRoof)
            For Each id In {51, 52, 53, 54}
                roof.set_SlopeAngle(CType([Get](doc, id), ModelCurve), 35 * Math.PI / 180)
            Next
            roof.get_Parameter(BuiltInParameter.ROOF_LEVEL_OFFSET_PARAM).Set(400 * Mm)
            line = CType(doc.Create.NewModelCurve(Autodesk.Revit.DB.Line.CreateBound(New XYZ(5, 0, Z), New XYZ(5, 20, Z)), Nothing), ModelLine)
            t.Commit()
        End Using

        ' Element 30 is used here as a TrussType. Go is called directly, with no command and no
        ' transaction opened by the test.
        Core.ProfileTruss(CType([Get](doc, 30), Autodesk.Revit.DB.Structure.TrussType), line).Go()

        Dim truss = Core.Trusses(doc).Single()
        Assert.Equal(35 * Math.PI / 180, Value(truss, "PitchLeft"), 9)
        Assert.Equal(35 * Math.PI / 180, Value(truss, "PitchRight"), 9)
        Assert.Equal(400 * Mm, Value(truss, "HeelHeight"), 9)
        ' Both overhangs stay at the roof's 500 mm, since only the pitch and offset were changed.
        Assert.Equal(500 * Mm, Value(truss, "OverhangStart"), 9)
        Assert.Equal(500 * Mm, Value(truss, "OverhangEnd"), 9)
    End Sub

    <Fact>
    Public Sub TrussEndsTakeTheEndTypeChosen()
        Dim uiApp = Model.Open()
        Dim id = Place(uiApp, 30, 12)(0)
        uiApp.ActiveUIDocument.Selection.QueuePick(id.ToString())
        Ui.When(Of FormModifyTrussEndsAndOverhang)(Sub(f)
                                                       ' Index 2 of the end combo is expected back as
                                                       ' EndType 2, with its 80 mm cut.
                                                       f.ComboBoxBeam.SelectedIndex = 2
                                                       f.TextBoxCut.GuiValue = 80 * Mm
                                                       f.ButtonOK.PerformClick()
                                                   End Sub)

        Dim result = New TrimExtendTruss().Start(uiApp, Nothing, False)

        Assert.True(Ui.Done())
        Assert.Equal(Result.Succeeded, result)
        Dim truss = Model.Saved(uiApp).GetElement(id)
        Assert.Equal(2, truss.LookupParameter("EndType").AsInteger())
        Assert.Equal(80 * Mm, Value(truss, "Cut"), 9)
    End Sub

    ''' <summary>
    ''' Nothing picked, a grid on no roof, a truss under none and a model without truss families
    ''' each end the command and leave the model as it was.
    ''' </summary>
    <Fact>
    Public Sub CommandsStopWithoutWhatTheyNeed()
        ' The same grid model, but with the grid's Roof cleared; SidePitch is kept to show that
        ' the failed run changes nothing.
        Dim noRoof = GridModel(onRoof:=False)
        Dim before = Value(Grid(noRoof.ActiveUIDocument.Document), "SidePitch")
        ' Nothing is picked for the first run, so it ends Cancelled; the second run gets the grid
        ' and fails with a message instead.
        Assert.Equal(Result.Cancelled, Run(noRoof, "Modify3DGridAutoB").Result)
        noRoof.ActiveUIDocument.Selection.QueuePick(Grid(noRoof.ActiveUIDocument.Document).Id.ToString())
        Dim core = Run(noRoof, "Modify3DGridAutoB")
        Assert.Equal(Result.Failed, core.Result)
        Assert.Contains("attached to no roof", core.message)
        Assert.Equal(before, Value(Grid(Model.Saved(noRoof)), "SidePitch"))

        Dim outside = Model.Open()
        ' A truss at x = 40 lies beyond the 30 ft roof, so no roof is over it, and it keeps its
        ' placed 10° pitch.
        Dim id = Place(outside, 30, 40)(0)
        outside.ActiveUIDocument.Selection.QueuePick(id.ToString())
        Assert.Equal(Result.Failed, Run(outside, "UpdateTrussFromRoof").Result)
        Assert.Equal(10 * Math.PI / 180, Value(Model.Saved(outside).GetElement(id), "PitchLeft"), 9)

        ' House.xml has no Common truss family, so creating from a profile fails with this exact
        ' message.
        core = Run(Model.Open("House.xml"), "CreateTrussFromProfile")
        Assert.Equal(Result.Failed, core.Result)
        Assert.Equal("No truss family of the group 'Common' is loaded.", core.message)
    End Sub

    <Fact>
    Public Sub CancelledEditorLeavesTheTruss()
        Dim uiApp = Model.Open()
        Dim id = Place(uiApp, 30, 12)(0)
        uiApp.ActiveUIDocument.Selection.QueuePick(id.ToString())
        Ui.When(Of FormModifyTruss)(Sub(f)
                                        ' 0.6 rad (about 34.4°) is typed into the pitch, then
                                        ' Cancel is clicked; the saved truss keeps 10° and the
                                        ' command returns Cancelled.
                                        f.TextBoxPitchLeft.GuiValue = 0.6
                                        f.ButtonCancel.PerformClick()
                                    End Sub)

        Dim result = New ModifyTrussReplaceWithNew().Start(uiApp, Nothing, False)

        Assert.True(Ui.Done())
        Assert.Equal(Result.Cancelled, result)
        Assert.Equal(10 * Math.PI / 180, Value(Model.Saved(uiApp).GetElement(id), "PitchLeft"), 9)
    End Sub

End Class
