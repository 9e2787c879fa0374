Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.TrussRT.Commands

''' <summary>
''' Inserting a 3D truss system grid on the sample roof (30 × 20 ft, 30° on every side, 500 mm
''' overhangs) and generating its trusses, changing it and its truss system, loading the truss
''' families.
''' </summary>
Public Class GridTests

    Private Shared ReadOnly Mm As Double = 1 / 304.8

    Private Shared Function Grid(doc As Document) As FamilyInstance
        Return CType(TrussModelTests.Grid(doc), FamilyInstance)
    End Function

    ''' <summary>
    ''' Queues the picks of the roof and of its east line as end line, and answers the pick dialog
    ''' until the roof lines are attached.
    ''' </summary>
    Private Shared Sub PickRoofAndEndLine(uiApp As UIApplication)
        uiApp.ActiveUIDocument.Selection.QueuePick("50")
        uiApp.ActiveUIDocument.Selection.QueuePick("52")
        Ui.When(Of DialogPickRoofLines)(Sub(d) d.ButtonPickRoof.PerformClick())
        Ui.When(Of DialogPickRoofLines)(Sub(d) d.ButtonPickLineEnd.PerformClick())
        Ui.When(Of DialogPickRoofLines)(Sub(d)
                                            Assert.Equal("Line length: 9144", d.LabelLineLeftLength.Text)
                                            d.ButtonOK.PerformClick()
                                        End Sub)
        Ui.When(Of DialogConfigGrid)(Sub(d)
                                         d.TextBoxSpacing.Text = "600"
                                         d.OK_Button.PerformClick()
                                     End Sub)
    End Sub

    ''' <summary>
    ''' The grid lies on the end line with the roof's values; the groups the model has truss
    ''' types for are generated, the others (hip end, hip girder) are offered locked.
    ''' </summary>
    <Fact>
    Public Sub InsertTrussPutsAGridOnThePickedRoofWithItsTrusses()
        Dim uiApp = Model.Open()
        PickRoofAndEndLine(uiApp)
        Ui.When(Of DialogGenerateTrusses)(Sub(d)
                                              Assert.Equal("45 x 145", d.LabelTopChordBH.Text)
                                              Assert.Equal("1200", d.LabelSetBack.Text)
                                              Assert.False(d.CheckBoxGenerateHipEnd.Checked)
                                              Assert.True(d.CheckBoxGenerateJack.Checked)
                                              d.ButtonOK.PerformClick()
                                          End Sub)

        Assert.Equal(Result.Succeeded, New InsertTruss().Start(uiApp, Nothing, False))

        Assert.True(Ui.Done())
        Dim saved = Grid(Model.Saved(uiApp))
        Assert.Equal("California-HE-HG-JT-45x145-1200", saved.Symbol.Name)
        Assert.Equal(600 * Mm, saved.LookupParameter("Spacing").AsDouble(), 9)
        Assert.Equal(Math.PI / 6, saved.LookupParameter("SidePitch").AsDouble(), 9)
        Assert.Equal(51, saved.LookupParameter("LineLeft").AsElementId().IntegerValue)
        Assert.Equal(1, saved.LookupParameter("Locked_SidePitch").AsInteger())
        Dim trusses = Core.GridTrusses(saved)
        Assert.Equal({"Common", "Jack"}, trusses.Select(AddressOf Core.TrussGroup).Distinct().OrderBy(Function(g) g))
        Assert.Equal(Core.GridLayout(saved).Where(Function(p) p.Group = "Common" OrElse p.Group = "Jack").Count(), trusses.Count)
        ' The width holds the end overhangs of the hip end, after the dialog and after the update
        ' from the roof alike.
        Assert.Equal((6096 + 2 * 500) * Mm, saved.LookupParameter("Width").AsDouble(), 9)
        uiApp.ActiveUIDocument.Selection.SetElementIds({saved.Id})
        Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "Modify3DGridAutoB").Result)
        Assert.Equal((6096 + 2 * 500) * Mm, Grid(Model.Saved(uiApp)).LookupParameter("Width").AsDouble(), 9)
    End Sub

    ''' <summary>
    ''' Generates the trusses of a grid inserted on the roof, whose right line is now 40°, past a
    ''' girder at 3 ft from its end, with the options the step sets.
    ''' </summary>
    Private Shared Function Generated(options As Action(Of DialogGenerateTrusses)) As List(Of FamilyInstance)
        Dim uiApp = Model.Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        Using t As New Transaction(doc, "Roof and girder")
            t.Start()
            Dim roof = CType(doc.GetElement(New ElementId(50)), FootPrintRoof)
            Dim right = CType(doc.GetElement(New ElementId(53)), ModelCurve)
            roof.set_SlopeAngle(right, 40 * Math.PI / 180)
            Core.PlaceTruss(CType(doc.GetElement(New ElementId(30)), FamilySymbol), CType(doc.GetElement(New ElementId(4)), Level),
                            New XYZ(27, 0, 9.84251968503937), New XYZ(27, 20, 9.84251968503937), New Dictionary(Of String, Object))
            t.Commit()
        End Using
        PickRoofAndEndLine(uiApp)
        Ui.When(Of DialogGenerateTrusses)(Sub(d)
                                              options(d)
                                              d.ButtonOK.PerformClick()
                                          End Sub)

        Assert.Equal(Result.Succeeded, New InsertTruss().Start(uiApp, Nothing, False))

        Assert.True(Ui.Done())
        Return Core.GridTrusses(Grid(Model.Saved(uiApp)))
    End Function

    ''' <summary>
    ''' By default the trusses take the roof over them (the right pitch), the end jacks that run
    ''' past the girder are cut back to it and the side jacks short of the end jacks are lengthened
    ''' to them; the other way round, the trusses keep the grid's pitch and their lengths and are
    ''' coped at the coping distance given. Pitch 0 is not offered.
    ''' </summary>
    <Fact>
    Public Sub GeneratedTrussesTakeTheOptionsChosen()
        Dim pitch = Function(t As FamilyInstance) t.LookupParameter("PitchRight").AsDouble()
        Dim common = Function(trusses As List(Of FamilyInstance)) trusses.First(Function(t) Core.TrussGroup(t) = "Common")
        Dim jack = Function(trusses As List(Of FamilyInstance), x As Double, y As Double) Core.SpanLine(trusses.Single(
                       Function(t) Core.TrussGroup(t) = "Jack" AndAlso Core.SpanLine(t).GetEndPoint(0).IsAlmostEqualTo(New XYZ(x, y, 9.84251968503937))))

        Dim byDefault = Generated(Sub(d)
                                      Assert.False(d.CheckBoxCopeTrusses.Checked)
                                      Assert.False(d.CheckBoxNoPitch.Visible)
                                  End Sub)
        Dim other = Generated(Sub(d)
                                  d.CheckBoxUpdateFromRoof.Checked = False
                                  d.CheckBoxCopeTrusses.Checked = True
                                  d.TextBoxCopingDistance.Text = "50"
                                  d.CheckBoxCutTrussElements.Checked = False
                                  d.CheckBoxLengthenTruss.Checked = False
                              End Sub)

        Assert.Equal(40 * Math.PI / 180, pitch(common(byDefault)), 9)
        Assert.Equal(30 * Math.PI / 180, pitch(common(other)), 9)
        Assert.All(byDefault, Sub(t) Assert.Equal(0, t.LookupParameter("CopeTruss").AsInteger()))
        Assert.All(other, Sub(t) Assert.Equal(1, t.LookupParameter("CopeTruss").AsInteger()))
        Assert.All(other, Sub(t) Assert.Equal(50 * Mm, t.LookupParameter("CopingDistance").AsDouble(), 9))
        Assert.Equal(3, jack(byDefault, 30, 1200 * Mm).Length, 9)
        Assert.Equal(1200 * Mm - 45 / 2 * Mm, jack(other, 30, 1200 * Mm).Length, 9)
        Assert.Equal(2.283464567, jack(byDefault, 600 * Mm, 0).Length, 6)
        Assert.Equal(600 * Mm, jack(other, 600 * Mm, 0).Length, 9)
    End Sub

    ''' <summary>
    ''' With its grid on the 35° roof, a hip girder takes the hip pitch on its left and the roof's
    ''' pitch on its right, when generated, updated from the roof and laid out again by Modify Grid;
    ''' the editor shows it with the roof's side and end pitches.
    ''' </summary>
    <Fact>
    Public Sub HipGirderTakesTheHipPitch()
        Dim uiApp = Model.Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        Using t As New Transaction(doc, "Roof and girders")
            t.Start()
            doc.LoadFamily(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Core).Assembly.Location), "Families", "Roof", "TrussB_HipGirder.rfa"), Nothing)
            Dim roof = CType(doc.GetElement(New ElementId(50)), FootPrintRoof)
            For Each id In {51, 52, 53, 54}
                roof.set_SlopeAngle(CType(doc.GetElement(New ElementId(id)), ModelCurve), 35 * Math.PI / 180)
            Next
            t.Commit()
        End Using
        PickRoofAndEndLine(uiApp)
        Ui.When(Of DialogGenerateTrusses)(Sub(d) d.ButtonOK.PerformClick())
        Assert.Equal(Result.Succeeded, New InsertTruss().Start(uiApp, Nothing, False))
        Assert.True(Ui.Done())
        Dim girders = Function() Core.Trusses(Model.Saved(uiApp)).Where(Function(t) Core.TrussGroup(t) = "HipGirder").ToList()
        Dim hip = Math.Atan(Math.Tan(35 * Math.PI / 180) / Math.Sqrt(2))
        Assert.Equal(26.3, hip * 180 / Math.PI, 1)
        Assert.Equal(2, girders().Count)
        Assert.All(girders(), Sub(t) Assert.Equal(hip, t.LookupParameter("PitchLeft").AsDouble(), 4))
        Assert.All(girders(), Sub(t) Assert.Equal(35 * Math.PI / 180, t.LookupParameter("PitchRight").AsDouble(), 9))

        Dim girder = girders()(0).Id
        uiApp.ActiveUIDocument.Selection.SetElementIds({girder})
        Assert.Equal(Result.Succeeded, New UpdateMultiPanelTruss().Start(uiApp, Nothing, False))
        Assert.Equal(hip, Model.Saved(uiApp).GetElement(girder).LookupParameter("PitchLeft").AsDouble(), 4)
        Dim shown As Double() = Nothing
        Ui.When(Of FormModifyTruss)(Sub(f)
                                        shown = {f.TextBoxPitchLeft.GuiValue, f.TextBoxPitchSide.GuiValue, f.TextBoxPitchEnd.GuiValue}
                                        f.ButtonCancel.PerformClick()
                                    End Sub)
        Assert.Equal(Result.Cancelled, New ModifyTrussReplaceWithNew().Start(uiApp, Nothing, False))
        Assert.True(Ui.Done())
        Assert.Equal(hip, shown(0), 4)
        Assert.Equal(35 * Math.PI / 180, shown(1), 4)
        Assert.Equal(35 * Math.PI / 180, shown(2), 4)

        uiApp.ActiveUIDocument.Selection.QueuePick(Grid(uiApp.ActiveUIDocument.Document).Id.ToString())
        Ui.When(Of DialogConfigGrid)(Sub(d)
                                         d.TextBoxSpacing.Text = "1200"
                                         d.OK_Button.PerformClick()
                                     End Sub)
        Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "Modify3DGridB").Result)
        Assert.True(Ui.Done())
        Assert.Equal(2, girders().Count)
        Assert.All(girders(), Sub(t) Assert.Equal(hip, t.LookupParameter("PitchLeft").AsDouble(), 4))
        Assert.All(girders(), Sub(t) Assert.Equal(35 * Math.PI / 180, t.LookupParameter("PitchRight").AsDouble(), 9))
    End Sub

    ''' <summary>
    ''' Updated from its roof and changed, the grid's trusses are laid out again with the design
    ''' settings: with lengthening off, the side jack short of the end jacks keeps its length.
    ''' </summary>
    <Fact>
    Public Sub RegenerationFollowsTheLengthenSetting()
        Dim uiApp = Model.Open()
        PickRoofAndEndLine(uiApp)
        Ui.When(Of DialogGenerateTrusses)(Sub(d) d.ButtonOK.PerformClick())
        Assert.Equal(Result.Succeeded, New InsertTruss().Start(uiApp, Nothing, False))
        Assert.True(Ui.Done())
        Dim gridId = Grid(uiApp.ActiveUIDocument.Document).Id
        Dim sideJack = Function() Core.SpanLine(Core.GridTrusses(Grid(Model.Saved(uiApp))).Single(Function(t) Core.TrussGroup(t) = "Jack" AndAlso
                           Core.SpanLine(t).GetEndPoint(0).IsAlmostEqualTo(New XYZ(600 * Mm, 0, 9.84251968503937)))).Length
        Assert.Equal(2.283464567, sideJack(), 6)
        Dim key = CurrentPackage.Package.Definition.Id & "\" & CurrentComponent.Component.Definition.Id
        Tallenex.Revit.Libs.MyConfigReg.SaveLastValue(key, "GenConfigLengthenTrusses", False)
        Try
            uiApp.ActiveUIDocument.Selection.SetElementIds({gridId})
            Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "Modify3DGridAutoB").Result)
            Assert.Equal(600 * Mm, sideJack(), 9)

            uiApp.ActiveUIDocument.Selection.QueuePick(gridId.ToString())
            Ui.When(Of DialogConfigGrid)(Sub(d) d.OK_Button.PerformClick())
            Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "Modify3DGridB").Result)
            Assert.True(Ui.Done())
            Assert.Equal(600 * Mm, sideJack(), 9)
        Finally
            Tallenex.Revit.Libs.MyConfigReg.SaveLastValue(key, "GenConfigLengthenTrusses", True)
        End Try
    End Sub

    ''' <summary>
    ''' A pick broken off, a line shown (marked red) or removed bring the dialog back; OK waits for
    ''' a roof and its end line, and Cancel leaves the model as it was.
    ''' </summary>
    <Fact>
    Public Sub PickRoofLinesComesBackAfterEachAction()
        Dim uiApp = Model.Open()
        uiApp.ActiveUIDocument.Selection.QueuePick("50")
        uiApp.ActiveUIDocument.Selection.QueuePick("53")
        Ui.When(Of DialogPickRoofLines)(Sub(d)
                                            Assert.False(d.ButtonOK.Enabled)
                                            d.ButtonPickRoof.PerformClick()
                                        End Sub)
        Ui.When(Of DialogPickRoofLines)(Sub(d)
                                            Assert.False(d.ButtonOK.Enabled)
                                            d.ButtonPickLineEnd.PerformClick()
                                        End Sub)
        Ui.When(Of DialogPickRoofLines)(Sub(d) d.ButtonShowLineLeft.PerformClick())
        Ui.When(Of DialogPickRoofLines)(Sub(d)
                                            Assert.Equal(Drawing.Color.Red, d.PanelLineLeft.BackColor)
                                            d.ButtonRemoveLineLeft.PerformClick()
                                        End Sub)
        Ui.When(Of DialogPickRoofLines)(Sub(d) d.ButtonPickLineLeft.PerformClick())
        Ui.When(Of DialogPickRoofLines)(Sub(d)
                                            Assert.Equal("(Try to calculate automatically)", d.LabelLineLeftOverhang.Text)
                                            Assert.True(d.ButtonOK.Enabled)
                                            d.Cancel_Button.PerformClick()
                                        End Sub)

        Assert.Equal(Result.Cancelled, New InsertTruss().Start(uiApp, Nothing, False))

        Assert.True(Ui.Done())
        Assert.Equal({52}, uiApp.ActiveUIDocument.Selection.GetElementIds().Select(Function(id) id.IntegerValue))
        Assert.False(New FilteredElementCollector(Model.Saved(uiApp)).OfClass(GetType(FamilyInstance)).Any())
    End Sub

    ''' <summary>
    ''' Without truss families nothing is inserted; a grid cancelled at the generation is taken out
    ''' again; a grid command with nothing picked ends at once.
    ''' </summary>
    <Fact>
    Public Sub InsertNeedsTrussFamiliesAndCancelLeavesTheModelUnchanged()
        Dim house As New Core With {.uiApp = Model.Open("House.xml"), .action = "Insert3DGridB"}
        house.StartProtected()
        Dim uiApp = Model.Open()
        PickRoofAndEndLine(uiApp)
        Ui.When(Of DialogGenerateTrusses)(Sub(d) d.ButtonCancel.PerformClick())

        Assert.Equal(Result.Cancelled, New InsertTruss().Start(uiApp, Nothing, False))
        Assert.Equal(Result.Cancelled, TrussModelTests.Run(uiApp, "Modify3DGridB").Result)

        Assert.True(Ui.Done())
        Assert.Equal(Result.Failed, house.Result)
        Assert.StartsWith("No truss types found", house.message)
        Assert.False(New FilteredElementCollector(Model.Saved(uiApp)).OfClass(GetType(FamilyInstance)).Any())
    End Sub

    ''' <summary>
    ''' The grid takes the new spacing and the hip and jack settings, and its trusses, with jacks
    ''' now that its type has them, are laid out again.
    ''' </summary>
    <Fact>
    Public Sub ModifyGridChangesTheGridAndItsTrusses()
        Dim uiApp = TrussModelTests.GridModel(42)
        uiApp.ActiveUIDocument.Selection.QueuePick(Grid(uiApp.ActiveUIDocument.Document).Id.ToString())
        Ui.When(Of DialogConfigGrid)(Sub(d)
                                         d.TextBoxSpacing.Text = "900"
                                         d.ButtonHipConfiguration.PerformClick()
                                     End Sub)
        Ui.When(Of DialogConfigGridHip)(Sub(d)
                                            d.TextBoxSideJackTrussNumber.Text = "4"
                                            d.OK_Button.PerformClick()
                                        End Sub)
        Ui.When(Of DialogConfigGrid)(Sub(d) d.ButtonJackExpert.PerformClick())
        Ui.When(Of DialogConfigGridJackExpert)(Sub(d)
                                                   d.TextBoxMinLengthBMD.Text = "450"
                                                   d.OK_Button.PerformClick()
                                               End Sub)
        Ui.When(Of DialogConfigGrid)(Sub(d) d.OK_Button.PerformClick())

        Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "Modify3DGridB").Result)

        Assert.True(Ui.Done())
        Dim saved = Grid(Model.Saved(uiApp))
        Assert.Equal(900 * Mm, saved.LookupParameter("Spacing").AsDouble(), 9)
        Assert.Equal(4, saved.LookupParameter("SideJackTrussNumber").AsInteger())
        Assert.Equal(450 * Mm, saved.LookupParameter("MinLengthBMD").AsDouble(), 9)
        Dim common = Core.GridTrusses(saved).Where(Function(t) Core.TrussGroup(t) = "Common").Select(Function(t) Core.SpanLine(t).Origin.X).OrderBy(Function(x) x).ToList()
        Assert.Equal(900 * Mm, common(1) - common(0), 9)
        Assert.Contains(Core.GridTrusses(saved), Function(t) Core.TrussGroup(t) = "Jack")

        ' The truss system without jacks gives the grid a type without them, and its jacks go.
        uiApp.ActiveUIDocument.Selection.QueuePick(saved.Id.ToString())
        Ui.When(Of DialogModifyTrussSystem)(Sub(d)
                                                d.CheckBoxJackTrusses.Checked = False
                                                d.OK_Button.PerformClick()
                                            End Sub)
        Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "ModifyTrussSystemB").Result)
        Assert.True(Ui.Done())
        saved = Grid(Model.Saved(uiApp))
        Assert.Equal(0, saved.Symbol.LookupParameter("Jack Truss").AsInteger())
        Assert.DoesNotContain(Core.GridTrusses(saved), Function(t) Core.TrussGroup(t) = "Jack")
        Assert.Contains(Core.GridTrusses(saved), Function(t) Core.TrussGroup(t) = "Common")
    End Sub

    ''' <summary>
    ''' A system type and flags the model has no grid type for give the grid, here one on no roof,
    ''' a new one.
    ''' </summary>
    <Fact>
    Public Sub ModifyTrussSystemGivesTheGridTheChosenSystem()
        Dim uiApp = TrussModelTests.GridModel(41, False)
        uiApp.ActiveUIDocument.Selection.QueuePick(Grid(uiApp.ActiveUIDocument.Document).Id.ToString())
        Ui.When(Of DialogModifyTrussSystem)(Sub(d)
                                                d.ComboBoxSystemType.SelectedItem = "California"
                                                d.CheckBoxJackTrusses.Checked = True
                                                d.TextBoxSheetingThickness.Text = "25"
                                                d.OK_Button.PerformClick()
                                            End Sub)

        Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "ModifyTrussSystemB").Result)

        Assert.True(Ui.Done())
        Dim saved = Grid(Model.Saved(uiApp))
        Assert.Equal("California-GE-HR-JT-45x145-0", saved.Symbol.Name)
        Assert.Equal("California", saved.Symbol.LookupParameter("System Type").AsString())
        Assert.Equal(25 * Mm, saved.LookupParameter("SheetingThickness").AsDouble(), 9)
        Assert.NotEmpty(Core.GridTrusses(saved))
    End Sub

    ''' <summary>
    ''' Delete Trusses By Grid, as part 003 starts it, deletes the trusses of the picked grid and
    ''' keeps the grid.
    ''' </summary>
    <Fact>
    Public Sub DeleteTrussesByGridLeavesThePickedGridWithoutTrusses()
        Dim uiApp = TrussModelTests.GridModel()
        Assert.NotEmpty(Core.GridTrusses(Grid(uiApp.ActiveUIDocument.Document)))
        uiApp.ActiveUIDocument.Selection.QueuePick(Grid(uiApp.ActiveUIDocument.Document).Id.ToString())

        Assert.Equal(Result.Succeeded, New DeleteTrussesByGrid().Start(uiApp, Nothing, False))

        Assert.Empty(Core.GridTrusses(Grid(Model.Saved(uiApp))))
    End Sub

    ''' <summary>
    ''' The roof and floor truss families and the grid family come into a model without them, with
    ''' their types and the profiles these use, but for the family the dialog leaves out; a second
    ''' load finds them there.
    ''' </summary>
    <Fact>
    Public Sub LoadFamiliesBringsTheShippedFamilies()
        Dim uiApp = Model.Open("House.xml")
        Dim withoutValley = Sub(d As DialogLoadFamilies)
                                d.params("TrussB_Valley") = False
                                d.ButtonOK.PerformClick()
                            End Sub
        Ui.When(withoutValley)
        Ui.When(Of DialogLoadFloorFamilies)(Sub(d) d.ButtonOK.PerformClick())
        Ui.When(withoutValley)

        Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "LoadFamilies").Result)
        Assert.Equal(Result.Succeeded, TrussModelTests.Run(uiApp, "LoadFloorFamilies").Result)
        Dim again = TrussModelTests.Run(uiApp, "LoadFamilies")

        Assert.True(Ui.Done())
        Assert.Equal(Result.Cancelled, again.Result)
        Dim doc = Model.Saved(uiApp)
        Assert.Equal({"45x145-45x145-45x95-45x95"}, Model.TypeNames(doc, "TrussB_Jack"))
        Assert.Empty(Model.TypeNames(doc, "TrussB_Valley"))
        Assert.Equal({"45x195-45x195-45x95-45x95"}, Model.TypeNames(doc, "TrussB_F_Common"))
        Assert.Equal(2, Model.TypeNames(doc, "TST 3D Truss System").Count)
        Dim jack = New FilteredElementCollector(doc).OfClass(GetType(FamilySymbol)).Cast(Of FamilySymbol)().Single(Function(s) s.FamilyName = "TrussB_Jack")
        Dim topChord = doc.GetElement(jack.get_Parameter(BuiltInParameter.TRUSS_FAMILY_TOP_CHORD_STRUCTURAL_TYPE).AsElementId())
        Assert.Equal("45x145", topChord.Name)
        Assert.Equal({"45x145", "45x195", "45x95"}, Model.TypeNames(doc, "Timber Profile"))
    End Sub

End Class
