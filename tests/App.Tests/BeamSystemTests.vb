Imports System.IO
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter.Commands
Imports GalvoLio.Revit.Rafter.Forms

''' <summary>
''' The beam system commands, run from their Execute on a small model: a roof with a sloped face (45°, with an
''' opening) and a floor, both 20 ft wide along x, and two beams.
''' </summary>
Public Class BeamSystemTests

    ''' <summary>
    ''' The Rafter family carries the instance parameters End Type, h1 and Cut Beam Ends. Its one
    ''' type stores b and h as 60 and 180 mm in feet. Beam 50 runs along y and stops at y=4, and
    ''' beam 51 runs along x from x=1, so the two do not meet. Beam 52 climbs exactly like the roof
    ''' face, from (5,0,10) to (5,10,20).
    ''' </summary>
    Private Const Framing As String =
        "<element id='10' class='Family' name='Rafter' category='OST_StructuralFraming'>" &
        "<instanceParam name='End Type' storage='Integer' value='0'/><instanceParam name='h1' storage='Double' value='0'/><instanceParam name='Cut Beam Ends' storage='Integer' value='0'/></element>" &
        "<element id='11' class='FamilySymbol' name='60x180' family='10'><param name='b' storage='Double' value='0.196850393700787'/><param name='h' storage='Double' value='0.590551181102362'/></element>" &
        "<element id='50' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='0,0,10' end='0,4,10'/></element>" &
        "<element id='51' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='1,5,10' end='6,5,10'/></element>" &
        "<element id='52' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='5,0,10' end='5,10,20'/></element>"

    ''' <summary>
    ''' 600 mm ≈ 1.9685 ft, the default rafter pitch that the expected x positions are multiples of.
    ''' </summary>
    Private Const Spacing As Double = 600 / 304.8

    ''' <summary>
    ''' The floor is 20×12 ft at z=0 on level 3. The roof face on level 4 rises from z=10 at y=0 to
    ''' z=20 at y=10, which gives the 45° slope. Its inner loop is an opening spanning x 8–12 and y
    ''' 4–6. Passing framing as "" gives a model with no framing family.
    ''' </summary>
    Private Shared Function OpenModel(Optional framing As String = Framing) As UIApplication
        Return Runs.OpenModel(
            "<element id='30' class='Floor' name='Floor' level='3'><param name='Thickness' bip='FLOOR_ATTR_THICKNESS_PARAM' storage='Double' value='1'/>" &
            "<face><loop>0,0,0 20,0,0 20,12,0 0,12,0</loop></face></element>" &
            "<element id='40' class='FootPrintRoof' name='Roof' level='4'><param name='Thickness' bip='ROOF_ATTR_THICKNESS_PARAM' storage='Double' value='0.5'/>" &
            "<face><loop>0,0,10 20,0,10 20,10,20 0,10,20</loop><loop>8,4,14 12,4,14 12,6,16 8,6,16</loop></face></element>" &
            framing)
    End Function

    ''' <summary>
    ''' Runs the command, answering FormRafterCreate with the given settings (user units) and OK.
    ''' </summary>
    Private Shared Function RunCreate(command As IExternalCommand, uiApp As UIApplication, b As String, spacing As String, setUp As Action(Of FormRafterCreate),
                                      Optional ByRef message As String = Nothing) As Result
        Dim result As Result
        ' A ByRef parameter cannot be used inside a VB lambda, so the message is captured in this
        ' local and copied to the parameter after the run.
        Dim returned As String = Nothing
        Ui.Answer(Of FormRafterCreate)(Sub(form)
                                           ' The type, width and spacing are set before setUp
                                           ' runs, so a test's setUp can still override them
                                           ' before OK is clicked.
                                           form.ComboBoxBeamType.SelectedIndex = 0
                                           form.TextBoxB.Text = b
                                           form.TextBoxSpacing.Text = spacing
                                           setUp(form)
                                           form.ButtonOK.PerformClick()
                                       End Sub, Sub() result = Runs.Run(command, uiApp, returned))
        message = returned
        Return result
    End Function

    Private Shared Function Beams(doc As Document, system As BeamSystem) As List(Of Line)
        ' Sorting by origin X makes the list index follow the rafters across the face. The cast to
        ' Line fails for any beam whose location is not a straight line.
        Return system.GetBeamIds().Select(Function(id) CType(CType(doc.GetElement(id).Location, LocationCurve).Curve, Line)).OrderBy(Function(l) l.Origin.X).ToList()
    End Function

    Private Shared Function Systems(doc As Document) As List(Of BeamSystem)
        Return New FilteredElementCollector(doc).OfClass(GetType(BeamSystem)).Cast(Of BeamSystem)().ToList()
    End Function

    <Fact>
    Public Sub RoofRaftersLieDownTheSlopeUnderTheRoofWithTheirEndTypeAndAreSaved()
        Dim uiApp = OpenModel()
        ' As in Revit, a face is refused by a filter that takes whole elements only; the command picks without it.
        uiApp.ActiveUIDocument.Selection.QueuePick("40/0")
        ' The filter refuses the face, so the pick returns nothing. The face is then queued again
        ' for the command itself.
        Assert.Empty(uiApp.ActiveUIDocument.Selection.PickObjects(Selection.ObjectType.Face, New GalvoLio.Revit.Rafter.ElementCategorySelectionFilter({BuiltInCategory.OST_Roofs}), ""))
        uiApp.ActiveUIDocument.Selection.QueuePick("40/0")
        Assert.Equal(Result.Succeeded, RunCreate(New CreateRoofRafterSystems(), uiApp, "60", "600",
            Sub(form)
                ' Each form choice is checked further down: beam index 1 becomes End Type 1, and
                ' the cut of 40 mm becomes h1. Roof bottom places the rafters half a foot below
                ' the top face, and top justification gives Z_JUSTIFICATION 0 (Revit's
                ' ZJustification.Top).
                form.ComboBoxBeam.SelectedIndex = 1
                form.TextBoxCutH.Text = "40"
                form.RadioButtonRoofBottom.Checked = True
                form.RadioButtonJustificationTop.Checked = True
            End Sub))

        Dim doc = Saved(uiApp.ActiveUIDocument.Document)
        Dim system = Systems(doc).Single()
        Dim lines = Beams(doc, system)
        ' The face is 20 ft wide. Ten pitches reach 19.685 ft, while an eleventh would reach 21.65
        ' ft, past the edge. That gives 10 rafters at x = k·Spacing for k from 1 to 10.
        Assert.Equal(10, lines.Count)
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(k) k * Spacing), lines.Select(Function(l) l.Origin.X), New Tolerance())
        ' Down the slope, on the bottom of the roof: half a foot below its top face, across.
        Dim down = New XYZ(0, 1, 1).Normalize()
        ' The direction may point either way along the slope. The length 10√2 ≈ 14.142 ft is the
        ' full slope, rising 10 ft over 10 ft of y.
        Assert.True(lines.All(Function(l) Math.Abs(Math.Abs(l.Direction.DotProduct(down)) - 1) < 0.000001 AndAlso Math.Abs(l.Length - 10 * Math.Sqrt(2)) < 0.000001))
        ' The offset is measured along the face normal (0,-1,1)/√2, so the x of the origin does
        ' not count. -0.5 is the roof's thickness.
        Assert.Equal(-0.5, (lines(0).Origin - New XYZ(0, 0, 10)).DotProduct(New XYZ(0, -1, 1).Normalize()), 6)
        Dim beam = doc.GetElement(system.GetBeamIds().First())
        Assert.Equal("60x180", CType(beam, FamilyInstance).Symbol.Name)
        Assert.Equal({1, 0}, {beam.LookupParameter("End Type").AsInteger(), beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger()})
        Assert.Equal(40 / 304.8, beam.LookupParameter("h1").AsDouble(), 9)
        ' Level 4 is the roof's level.
        Assert.Equal(4L, beam.LevelId.Value)
    End Sub

    <Fact>
    Public Sub FloorBeamsRunHorizontallyOnTopOfTheFloorInANewSizeWithCutEnds()
        Dim uiApp = OpenModel()
        ' The whole floor element is picked, not a face.
        uiApp.ActiveUIDocument.Selection.QueuePick("30")
        Assert.Equal(Result.Succeeded, RunCreate(New CreateRoofRafterSystemsFloor(), uiApp, "70", "1000",
            Sub(form)
                form.RadioButtonDirectionHorizontal.Checked = True
                form.CheckBoxCutBeamEnds.Checked = True
                form.RadioButtonRoofTop.Checked = True
                form.RadioButtonJustificationBottom.Checked = True
            End Sub))

        Dim doc = uiApp.ActiveUIDocument.Document
        Dim lines = Beams(doc, Systems(doc).Single()).OrderBy(Function(l) l.Origin.Y).ToList()
        ' 1000 mm ≈ 3.2808 ft, and the floor is 12 ft deep. 12 / 3.2808 ≈ 3.66, so three beams
        ' fit, at y ≈ 3.28, 6.56 and 9.84.
        Assert.Equal(Enumerable.Range(1, 3).Select(Function(k) k * 1000 / 304.8), lines.Select(Function(l) l.Origin.Y), New Tolerance())
        Assert.True(lines.All(Function(l) l.Origin.Z = 0 AndAlso Math.Abs(l.Direction.X) = 1 AndAlso Math.Abs(l.Length - 20) < 0.000001))
        Dim beam = CType(doc.GetElement(Systems(doc).Single().GetBeamIds().First()), FamilyInstance)
        ' Only 60x180 existed before, so a width of 70 mm must produce a new "70x180" type whose b
        ' is 70 mm in feet.
        Assert.Equal("70x180", beam.Symbol.Name)
        Assert.Equal(70 / 304.8, beam.Symbol.LookupParameter("b").AsDouble(), 9)
        ' The checkbox sets Cut Beam Ends to 1, and bottom justification is ZJustification.Bottom,
        ' stored as 3.
        Assert.Equal({1, 3}, {beam.LookupParameter("Cut Beam Ends").AsInteger(), beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger()})
    End Sub

    <Fact>
    Public Sub HorizontalBeamsAndBattensRunAlongTheEavesOfTheSelectedRoof()
        Dim uiApp = OpenModel()
        Dim doc = uiApp.ActiveUIDocument.Document
        ' The roof is already selected, so no pick is queued for these two commands.
        uiApp.ActiveUIDocument.Selection.SetElementIds({New ElementId(40)})
        Assert.Equal(Result.Succeeded, RunCreate(New CreateRoofRafterSystemsHorizontal(), uiApp, "60", "1000", Sub(form) Assert.False(form.ComboBoxBeam.Enabled)))
        Dim battens As Boolean
        ' The setUp records the batten form's default before OK, which shows that the form starts
        ' on the roof top.
        Assert.Equal(Result.Succeeded, RunCreate(New CreateRoofRafterSystemsBatten(), uiApp, "40", "1000", Sub(form) battens = form.RadioButtonRoofTop.Checked))

        Assert.True(battens)
        Dim systems = BeamSystemTests.Systems(doc)
        ' There is one system from each command. The slope is 10√2 ≈ 14.14 ft, and 14.14 / 3.2808
        ' ≈ 4.3, so each system has 4 beams running the 20 ft width.
        Assert.Equal(2, systems.Count)
        ' 1 m apart up a slope 10√2 ft long, parallel to the eaves.
        Assert.True(systems.All(Function(s) Beams(doc, s).Count = 4 AndAlso Beams(doc, s).All(Function(l) Math.Abs(l.Direction.X) = 1 AndAlso Math.Abs(l.Length - 20) < 0.000001)))
    End Sub

    <Fact>
    Public Sub OpeningsOfTheRoofAreLeftOutOfItsRafterSystems()
        Dim uiApp = OpenModel()
        uiApp.ActiveUIDocument.Selection.QueuePick("40/0")
        ' This run only sets up a rafter system on face 0, so its result is not checked.
        RunCreate(New CreateRoofRafterSystems(), uiApp, "60", "600", Sub(form) form.RadioButtonRoofBottom.Checked = True)
        uiApp.ActiveUIDocument.Selection.QueuePick("40")

        Assert.Equal(Result.Succeeded, Runs.Run(New CreateOpeningsInRoofRafterSystems(), uiApp, Nothing))

        ' The two rafters at x = 5 and 6 spacings cross the opening (x 8 to 12) and stop at its edges.
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim lines = Beams(doc, Systems(doc).Single())
        ' The two rafters that cross the opening are each split in two, so the original 10 become
        ' 12.
        Assert.Equal(12, lines.Count)
        ' Dividing the length by √2 gives the y extent of each piece. The face spans y 0–10 and
        ' the opening y 4–6, so each piece covers 4 ft, either 0–4 or 6–10.
        Dim across = lines.Where(Function(l) Math.Abs(l.Origin.X - 5 * Spacing) < 0.000001).Select(Function(l) Math.Round(l.Length / Math.Sqrt(2), 6)).OrderBy(Function(x) x)
        Assert.Equal({4.0, 4.0}, across)
    End Sub

    <Fact>
    Public Sub AlignedBeamSystemHasABeamOnThePickedBeamAndKeepsItsSettings()
        Dim uiApp = OpenModel()
        Dim selection = uiApp.ActiveUIDocument.Selection
        selection.QueuePick("40/0")
        ' Beam index 2 is checked later as End Type 2, which must survive the realignment.
        RunCreate(New CreateRoofRafterSystems(), uiApp, "60", "600", Sub(form) form.ComboBoxBeam.SelectedIndex = 2)
        Dim doc = uiApp.ActiveUIDocument.Document
        ' The system is picked first, then the beam it is to be aligned to.
        selection.QueuePick(Systems(doc).Single().Id.ToString())
        selection.QueuePick("52")

        Assert.Equal(Result.Succeeded, Runs.Run(New AllignBeamSystemBySelectedBeam(), uiApp, Nothing))

        Dim system = Systems(doc).Single()
        ' Beam 52 lies at x=5, so the rafters move to 5 + k·Spacing. k=-3 would land at x ≈ -0.91
        ' and k=8 at x ≈ 20.75, both outside the 0–20 face, which leaves k from -2 to 7 and keeps
        ' 10 rafters.
        Assert.Equal(Enumerable.Range(-2, 10).Select(Function(k) 5 + k * Spacing), Beams(doc, system).Select(Function(l) l.Origin.X), New Tolerance())
        Assert.Equal(2, doc.GetElement(system.GetBeamIds().First()).LookupParameter("End Type").AsInteger())
    End Sub

    <Fact>
    Public Sub ConnectedBeamsMeetAndAreJoined()
        Dim uiApp = OpenModel()
        uiApp.ActiveUIDocument.Selection.QueuePick("50,51")

        Assert.Equal(Result.Succeeded, Runs.Run(New ConnectBeams(), uiApp, Nothing))

        Dim doc = Saved(uiApp.ActiveUIDocument.Document)
        Dim a = CType(CType(doc.GetElement(New ElementId(50)).Location, LocationCurve).Curve, Line)
        Dim b = CType(CType(doc.GetElement(New ElementId(51)).Location, LocationCurve).Curve, Line)
        ' Beam 50 is stretched from y=4 and beam 51 from x=1 to the point where their lines cross,
        ' (0,5,10).
        Assert.True(a.GetEndPoint(1).IsAlmostEqualTo(New XYZ(0, 5, 10)) AndAlso b.GetEndPoint(0).IsAlmostEqualTo(New XYZ(0, 5, 10)))
        Assert.Equal({51L}, JoinGeometryUtils.GetJoinedElements(doc, doc.GetElement(New ElementId(50))).Select(Function(id) id.Value))
    End Sub

    <Fact>
    Public Sub LoadFamiliesLoadsTheRafterFamilyOnce()
        ' With no framing in the model, the Rafter family must be loaded by the command.
        Dim uiApp = OpenModel(framing:="")
        Dim doc = uiApp.ActiveUIDocument.Document
        Assert.Equal({"Information: Families loaded: Dormer Front Double, Dormer Side Double, Dormer Side Mono, Rafter."}, Ui.MessagesOf(Sub() Assert.Equal(Result.Succeeded, Runs.Run(New cLoadFamilies(), uiApp, Nothing))))
        ' The loaded family brings three types, listed in this order.
        Assert.Equal({"Rafter : 40x60", "Rafter : 60x180", "Rafter : 80x220"}, GalvoLio.Revit.Rafter.Core.GetBeamTypes(doc).Select(Function(t) t.ToString()))

        ' A second run must report that the families are already loaded and must not add any. The
        ' family count stays at 4: the three dormer families plus Rafter.
        Assert.Equal({"Information: The families are already loaded."}, Ui.MessagesOf(Sub() Runs.Run(New cLoadFamilies(), uiApp, Nothing)))
        Assert.Equal(4, New FilteredElementCollector(doc).OfClass(GetType(Family)).Count())
    End Sub

    <Fact>
    Public Sub ErrorsAndCancelLeaveTheModelAsItWas()
        Dim message As String = Nothing
        ' With no framing type in the project, the command fails before any pick.
        Dim uiApp = OpenModel(framing:="")
        ' The failure is shown once, by Revit, from the command's message.
        Assert.Empty(Ui.MessagesOf(Sub() Assert.Equal(Result.Failed, Runs.Run(New CreateRoofRafterSystems(), uiApp, message))))
        Assert.Equal("No structural framing type is loaded in the project. Load the framing families first.", message)

        uiApp = OpenModel()
        ' The saved file text of the whole model is the baseline against which each failed or
        ' cancelled run is compared.
        Dim before = ModelText(uiApp)
        Dim selection = uiApp.ActiveUIDocument.Selection
        ' A floor where a roof face is asked for, then the form cancelled, showing the last values.
        selection.QueuePick("30")
        ' The empty setUp keeps the form's defaults except width and spacing. The run fails once
        ' the floor is picked.
        Assert.Equal(Result.Failed, RunCreate(New CreateRoofRafterSystems(), uiApp, "60", "650", Sub(form) Return, message))
        Assert.Equal("Pick planar faces of roofs.", message)
        Dim shown As String = Nothing
        ' The cancelled run opens the form still holding the 650 entered in the failed run before
        ' it.
        Ui.Answer(Of FormRafterCreate)(Sub(form)
                                           shown = form.TextBoxSpacing.Text
                                           form.ButtonCancel.PerformClick()
                                       End Sub, Sub() Assert.Equal(Result.Cancelled, Runs.Run(New CreateRoofRafterSystems(), uiApp, Nothing)))
        Assert.Equal("650", shown)
        ' Esc during the pick; a roof with no rafter systems at its opening.
        Assert.Equal(Result.Cancelled, RunCreate(New CreateRoofRafterSystemsFloor(), uiApp, "60", "600", Sub(form) Return))
        ' The roof is picked while it has no rafter systems, so there is no opening to cut.
        selection.QueuePick("40")
        Assert.Equal(Result.Failed, Runs.Run(New CreateOpeningsInRoofRafterSystems(), uiApp, message))
        Assert.Equal("The picked roof has no openings in faces with rafter systems.", message)
        Assert.Equal(before, ModelText(uiApp))

        ' A beam across the beam system, and beams that cannot meet.
        selection.QueuePick("40/0")
        ' A rafter system is created here, so the alignment and connection errors below have
        ' something to act on, and the baseline is then taken again.
        RunCreate(New CreateRoofRafterSystems(), uiApp, "60", "600", Sub(form) Return)
        before = ModelText(uiApp)
        selection.QueuePick(Systems(uiApp.ActiveUIDocument.Document).Single().Id.ToString())
        ' Beam 51 runs along x, while the rafters run down the slope along y and z.
        selection.QueuePick("51")
        Assert.Equal(Result.Failed, Runs.Run(New AllignBeamSystemBySelectedBeam(), uiApp, message))
        Assert.Equal("The picked beam is not parallel to the beams of the beam system.", message)
        ' Only beam 50 is picked, which is fewer than the two beams that are needed.
        selection.QueuePick("50")
        Assert.Equal(Result.Failed, Runs.Run(New ConnectBeams(), uiApp, message))
        Assert.Equal("Pick at least two beams that are not parallel.", message)
        Assert.Equal(before, ModelText(uiApp))
    End Sub

    Private Shared Function ModelText(uiApp As UIApplication) As String
        ' Saving to a file and reading its text back makes any change to the model show up as a
        ' string difference.
        Dim path = IO.Path.GetTempFileName()
        uiApp.ActiveUIDocument.Document.SaveAs(path)
        Return File.ReadAllText(path)
    End Function

    ''' <summary>
    ''' The comparer lets Assert.Equal match sequences of doubles to within 1e-6. Values that are
    ''' equal within that tolerance could hash differently, so GetHashCode returns 0 for every value
    ''' to stay consistent with Equals.
    ''' </summary>
    Private Class Tolerance
        Implements IEqualityComparer(Of Double)

        Public Overloads Function Equals(x As Double, y As Double) As Boolean Implements IEqualityComparer(Of Double).Equals
            Return Math.Abs(x - y) < 0.000001
        End Function

        Public Overloads Function GetHashCode(obj As Double) As Integer Implements IEqualityComparer(Of Double).GetHashCode
            Return 0
        End Function
    End Class

End Class
