Imports Autodesk.Revit.DB
Imports Autodesk.Revit.DB.Structure
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter.Commands
Imports GalvoLio.Revit.Rafter.Forms

''' <summary>
''' Beam systems 10 ft wide along x with their beams running along y, 2 ft apart: one flat on Level 2, one rising
''' at 45° beside it.
''' </summary>
Public Class SplitAndUpdateBeamSystemTests

    ''' <summary>
    ''' Shared model content: family Rafter with the instance parameters the update command sets,
    ''' one type 60x180 with its b and h values, and a free-standing beam 80 along y at x = 3.5.
    ''' Beam 80 serves as the beam to align with when splitting and as a pick that is no beam
    ''' system.
    ''' </summary>
    Private Const Framing As String =
        "<element id='10' class='Family' name='Rafter' category='OST_StructuralFraming'>" &
        "<instanceParam name='End Type' storage='Integer' value='0'/><instanceParam name='h1' storage='Double' value='0'/><instanceParam name='Cut Beam Ends' storage='Integer' value='0'/></element>" &
        "<element id='11' class='FamilySymbol' name='60x180' family='10'><param name='b' storage='Double' value='0.196850393700787'/><param name='h' storage='Double' value='0.590551181102362'/></element>" &
        "<element id='80' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='3.5,0,10' end='3.5,6,10'/></element>"

    ''' <summary>
    ''' The beam system of the given id, its profile from x0 on, its beams at 2, 4, 6 and 8 ft from x0, and rise along y.
    ''' </summary>
    Private Shared Function SystemXml(id As Integer, x0 As Double, rise As Double) As String
        ' p maps a point given relative to the system into model coordinates: x shifted by x0, y
        ' kept, z = 10 + y·rise, so with rise 1 a point at y = 6 lies at z = 16. The invariant
        ' culture keeps the decimal point a dot on any machine.
        Dim p = Function(x As Double, y As Double) String.Format(Globalization.CultureInfo.InvariantCulture, "{0},{1},{2}", x0 + x, y, 10 + y * rise)
        ' Direction and normal follow the slope: a flat system uses y and z, a rising one the unit
        ' vectors at 45° in the y–z plane (0.7071… is √½). The beams attribute lists ids id+1 to
        ' id+4, e.g. "71 72 73 74" for id 70.
        Dim text = String.Format("<element id='{0}' class='BeamSystem' level='4'><beamSystem direction='{1}' origin='{2}' normal='{3}' beamType='11' spacing='2' justify='Beginning' beams='{4}'/>",
                                 id, If(rise = 0, "0,1,0", "0,0.707106781186548,0.707106781186548"), p(0, 0), If(rise = 0, "0,0,1", "0,-0.707106781186548,0.707106781186548"),
                                 String.Join(" ", Enumerable.Range(1, 4).Select(Function(k) id + k)))
        ' The profile is a closed rectangle 10 wide and 6 deep, its four edges in order
        ' (0,0)→(10,0)→(10,6)→(0,6)→(0,0).
        text &= String.Join("", {(0, 0, 10, 0), (10, 0, 10, 6), (10, 6, 0, 6), (0, 6, 0, 0)}.Select(Function(e) $"<profile start='{p(e.Item1, e.Item2)}' end='{p(e.Item3, e.Item4)}'/>")) & "</element>"
        For k = 1 To 4
            ' Beam k lies at 8 − 2(k−1) from x0, so ids id+1 to id+4 sit at 8, 6, 4 and 2, each
            ' running the full 6 in y and hosted by the system.
            text &= $"<element id='{id + k}' class='FamilyInstance' type='11' level='4' structuralType='Beam' host='{id}'><line start='{p(8 - 2 * (k - 1), 0)}' end='{p(8 - 2 * (k - 1), 6)}'/></element>"
        Next
        Return text
    End Function

    Private Shared Function BeamXs(doc As Document, system As BeamSystem) As IEnumerable(Of Double)
        ' Beam axes run along y, so the x of each axis origin identifies the beam; rounding to two
        ' places and sorting lets sets be compared as lists, e.g. {2, 4, 6, 8} for an untouched
        ' system.
        Return system.GetBeamIds().Select(Function(id) Math.Round(Axis(doc.GetElement(id)).Origin.X, 2)).OrderBy(Function(x) x)
    End Function

    Private Shared Function Systems(doc As Document) As List(Of BeamSystem)
        Return New FilteredElementCollector(doc).OfClass(GetType(BeamSystem)).Cast(Of BeamSystem)().ToList()
    End Function

    <Fact>
    Public Sub SplitPartsLayTheirBeamsFromTheirEdgesOneAlignedWithThePickedBeamAndAMiddleBeam()
        Dim uiApp = OpenModel(Framing & SystemXml(70, 0, 0))
        Dim selection = uiApp.ActiveUIDocument.Selection
        ' Picks in order: the system 70, the split point x = 5, y = 3, z = 10, and beam 80 at x =
        ' 3.5 to align with.
        For Each pick In {"70", "5:3:10", "80"}
            selection.QueuePick(pick)
        Next
        Dim outcome As Result
        AnswerEach(Of FormSplitBeamSystem)(Sub() outcome = Runs.Run(New SplitBeamSystem(), uiApp),
            Sub(form)
                ' Split at x = 5 of a system 10 wide, both parts are offered 5.
                Assert.Equal({5.0, 5.0}, {CDbl(form.Config("LengthLeft")), CDbl(form.Config("LengthRight"))})
                form.RadioButtonPickOffsetLeftAlignMiddle.Checked = True
                form.ButtonPickOffsetLeft.PerformClick()
            End Sub,
            Sub(form)
                ' After beam 80 is picked, the left offset is 1.5, so the left part's beams at 1.5
                ' and 3.5 (spacing 2) put one on the picked beam's x; compared to 2 decimals.
                Assert.Equal(1.5, form.TextBoxOffsetLeft.GuiValue, 2)
                form.CheckBoxInsertMiddleBeam.Checked = True
                form.ButtonOK.PerformClick()
            End Sub)

        Assert.Equal(Result.Succeeded, outcome)
        Dim doc = Saved(uiApp.ActiveUIDocument.Document)
        ' Ordering the parts by their smallest beam x makes parts(0) the left part.
        Dim parts = Systems(doc).OrderBy(Function(s) BeamXs(doc, s).First()).ToList()
        Assert.Equal({1.5, 3.5}, BeamXs(doc, parts(0)))
        Assert.Equal({6.0, 8.0}, BeamXs(doc, parts(1)))
        ' Beam 80 is left out; the middle beam at the split line x = 5 is in neither part's beam
        ' list but is among the family instances.
        Dim beams = New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).Cast(Of FamilyInstance)().Where(Function(f) f.Id.Value <> 80).ToList()
        Assert.Equal({1.5, 3.5, 5.0, 6.0, 8.0}, beams.Select(Function(f) Math.Round(Axis(f).Origin.X, 2)).OrderBy(Function(x) x))
        ' Every beam keeps the full length of 6 and stays on Level 2 (id 4).
        Assert.True(beams.All(Function(f) Math.Abs(Axis(f).Length - 6) < 0.000001 AndAlso f.LevelId.Value = 4))
    End Sub

    <Fact>
    Public Sub SplitOutsideTheSystemOrCancelledLeavesItAsItWas()
        Dim uiApp = OpenModel(Framing & SystemXml(70, 0, 0))
        Dim doc = uiApp.ActiveUIDocument.Document
        uiApp.ActiveUIDocument.Selection.QueuePick("70")
        ' x = 12 lies past the profile's right edge at 10, so the run fails with no dialog shown,
        ' and no answers are set up for it.
        uiApp.ActiveUIDocument.Selection.QueuePick("12:3:10")
        Dim message As String = Nothing
        Assert.Equal(Result.Failed, Runs.Run(New SplitBeamSystem(), uiApp, message))
        Assert.Equal("Pick a point inside the beam system to split it at.", message)

        uiApp.ActiveUIDocument.Selection.QueuePick("70")
        uiApp.ActiveUIDocument.Selection.QueuePick("5:3:10")
        Dim outcome As Result
        AnswerEach(Of FormSplitBeamSystem)(Sub() outcome = Runs.Run(New SplitBeamSystem(), uiApp), Sub(form) form.ButtonCancel.PerformClick())
        Assert.Equal(Result.Cancelled, outcome)
        ' doc is the live document here; cancelling leaves the single system with its original
        ' four beams.
        Assert.Equal({2.0, 4.0, 6.0, 8.0}, BeamXs(doc, Systems(doc).Single()))
    End Sub

    <Fact>
    Public Sub RafterSystemsGetTheTypeAndEndsOfTheFormAppliedToAll()
        ' Two rising systems side by side, 70 from x = 0 and 90 from x = 20, both preselected so
        ' the command asks for no pick.
        Dim uiApp = OpenModel(Framing & SystemXml(70, 0, 1) & SystemXml(90, 20, 1))
        uiApp.ActiveUIDocument.Selection.SetElementIds({New ElementId(70), New ElementId(90)})
        Dim outcome As Result
        AnswerEach(Of FormRafterUpdate)(Sub() outcome = Runs.Run(New UpdateRoofRafterSystems(), uiApp),
            Sub(form)
                Assert.True(form.GroupBoxUpdateMode.Visible)
                ' The test expects width 80 to give the type named 80x180.
                form.TextBoxB.Text = "80"
                form.ComboBoxBeam.SelectedIndex = 1
                ' The cut height 40 reaches h1 as 40 / 304.8, millimetres turned into feet.
                form.TextBoxCutH.Text = "40"
                form.RadioButtonJustificationBottom.Checked = True
                ' Applying to all takes a single showing of the form for both selected systems.
                form.RadioApplyToAll.Checked = True
                form.ButtonOK.PerformClick()
            End Sub)

        Assert.Equal(Result.Succeeded, outcome)
        Dim doc = Saved(uiApp.ActiveUIDocument.Document)
        For Each beamSystem In Systems(doc)
            Assert.Equal("80x180", beamSystem.BeamType.Name)
            ' Each system still has four beams after the type change.
            Assert.Equal(4, beamSystem.GetBeamIds().Count)
            For Each beam In beamSystem.GetBeamIds().Select(Function(id) doc.GetElement(id))
                ' Combo index 1 arrives as End Type 1 on every beam.
                Assert.Equal({1, CInt(ZJustification.Bottom)}, {beam.LookupParameter("End Type").AsInteger(), beam.get_Parameter(BuiltInParameter.Z_JUSTIFICATION).AsInteger()})
                Assert.Equal(40 / 304.8, beam.LookupParameter("h1").AsDouble(), 6)
            Next
        Next
    End Sub

    <Fact>
    Public Sub UpdateAskingForEachSystemIsUndoneByCancelAndNeedsASystem()
        Dim uiApp = OpenModel(Framing & SystemXml(70, 0, 1) & SystemXml(90, 20, 1))
        Dim doc = uiApp.ActiveUIDocument.Document
        uiApp.ActiveUIDocument.Selection.SetElementIds({New ElementId(70), New ElementId(90)})
        Dim outcome As Result
        AnswerEach(Of FormRafterUpdate)(Sub() outcome = Runs.Run(New UpdateRoofRafterSystems(), uiApp),
            Sub(form)
                form.TextBoxB.Text = "80"
                ' Not applying to all shows the form again for the next system, with the
                ' update-mode group hidden there.
                form.RadioDoNotApplyToAll.Checked = True
                form.ButtonOK.PerformClick()
            End Sub,
            Sub(form)
                Assert.False(form.GroupBoxUpdateMode.Visible)
                form.ButtonCancel.PerformClick()
            End Sub)
        ' Cancelling the second showing also undoes the change already made to the first system,
        ' so both keep 60x180.
        Assert.Equal(Result.Cancelled, outcome)
        Assert.True(Systems(doc).All(Function(s) s.BeamType.Name = "60x180"))

        ' With nothing selected, picking beam 80, which is no beam system, makes the command fail
        ' with this message.
        uiApp.ActiveUIDocument.Selection.SetElementIds(New List(Of ElementId))
        uiApp.ActiveUIDocument.Selection.QueuePick("80")
        Dim message As String = Nothing
        Assert.Equal(Result.Failed, Runs.Run(New UpdateRoofRafterSystems(), uiApp, message))
        Assert.Equal("Select or pick the rafter systems to update.", message)
    End Sub

End Class
