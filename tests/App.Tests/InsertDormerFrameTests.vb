Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter.Commands
Imports GalvoLio.Revit.Rafter.Forms

''' <summary>
''' The three dormer frame families, a level girder 6 ft long on Level 2 and a dormer rafter rising at 45° from it.
''' </summary>
Public Class InsertDormerFrameTests

    ''' <summary>
    ''' Only Dormer Front Double carries the instance parameters that the first test reads back. Its
    ''' type Standard stores VerticalStudSpacing 1.9685 ft, which the Load step shows as 600 mm.
    ''' Dormer Side Mono has two types, Mono A and Mono B, which the purge step acts on. Every id
    ''' here is 60 or above, the range TypeNames filters on.
    ''' </summary>
    Private Const Dormer As String =
        "<element id='60' class='Family' name='Dormer Front Double' category='OST_GenericModel'>" &
        "<instanceParam name='FrameLength' storage='Double' value='0'/><instanceParam name='FramePitchTopLeft' storage='Double' value='0'/>" &
        "<instanceParam name='FrameJustification' storage='String' value=''/><instanceParam name='OpeningTypeNone' storage='Integer' value='0'/></element>" &
        "<element id='61' class='FamilySymbol' name='Standard' family='60'><param name='VerticalStudSpacing' storage='Double' value='1.96850393700787'/>" &
        "<param name='RidgeStudExists' storage='Integer' value='0'/></element>" &
        "<element id='62' class='Family' name='Dormer Side Mono' category='OST_GenericModel'/>" &
        "<element id='63' class='FamilySymbol' name='Mono A' family='62'/><element id='64' class='FamilySymbol' name='Mono B' family='62'/>" &
        "<element id='65' class='Family' name='Dormer Side Double' category='OST_GenericModel'/><element id='66' class='FamilySymbol' name='Double' family='65'/>"

    ''' <summary>
    ''' The single timber type is 60x180, with b and h in feet (0.19685 ft = 60 mm). Beam 50 is the
    ''' level girder from x 0 to 6 at z 10. Beam 51 starts at x 1 and rises 3 ft over 3 ft of run in
    ''' y, so its pitch is atan(3/3) = π/4. Both beams sit on level 4, the level the new frame must
    ''' take.
    ''' </summary>
    Private Const Beams As String =
        "<element id='10' class='Family' name='Timber' category='OST_StructuralFraming'/>" &
        "<element id='11' class='FamilySymbol' name='60x180' family='10'><param name='b' storage='Double' value='0.196850393700787'/><param name='h' storage='Double' value='0.590551181102362'/></element>" &
        "<element id='50' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='0,0,10' end='6,0,10'/></element>" &
        "<element id='51' class='FamilyInstance' type='11' level='4' structuralType='Beam'><line start='1,0,10' end='1,3,13'/></element>"

    ''' <summary>
    ''' Returns the dormer types by name, sorted, so the comparisons do not depend on collector
    ''' order. Types created during a test get later ids, so they are listed too.
    ''' </summary>
    Private Shared Function TypeNames(doc As Document) As IEnumerable(Of String)
        Return New FilteredElementCollector(doc).OfClass(GetType(FamilySymbol)).Where(Function(s) s.Id.Value >= 60).Select(Function(s) s.Name).OrderBy(Function(n) n)
    End Function

    <Fact>
    Public Sub FrameStandsOnThePickedGirderWithThePitchOfThePickedRafter()
        ' The dormer families and the two beams in one model.
        Dim uiApp = OpenModel(Dormer & Beams)
        ' The picks are taken in order: girder 50 for the beam-position button, then rafter 51 for
        ' the pitch button.
        uiApp.ActiveUIDocument.Selection.QueuePick("50")
        uiApp.ActiveUIDocument.Selection.QueuePick("51")
        Dim outcome As Result
        ' The form is answered three times: once for each pick button and once more to set the
        ' frame up and confirm.
        AnswerEach(Of FormDormerFrame)(Sub() outcome = Runs.Run(New InsertDormerFrame(), uiApp),
            Sub(form) form.ButtonFramePickBeamPosition1.PerformClick(),
            Sub(form) form.ButtonFramePickPitchTopLeft.PerformClick(),
            Sub(form)
                Assert.Equal("Girder", form.ButtonFramePickBeamPosition1.Text)
                ' The pitch comes from rafter 51: a 3 ft rise over 3 ft of run gives π/4, compared
                ' to 6 decimals.
                Assert.Equal(Math.PI / 4, form.TextBoxFramePitchTopLeft.GuiValue, 6)
                ' Start along the girder and Center across it, with both fixes 0, put the frame's
                ' start on the girder's start (0,0,10) and store the justification "Center".
                form.ComboBoxFramePositionByPickBeamX.SelectedItem = "Start"
                form.ComboBoxFramePositionByPickBeamY.SelectedItem = "Center"
                form.TextBoxFramePositionByPickBeamXFix.Text = "0"
                form.TextBoxFramePositionByPickBeamYFix.Text = "0"
                form.CheckBoxFrameLevelByPickBeam1.Checked = True
                form.CheckBoxFrameOffsetByPickBeam1.Checked = True
                form.CheckBoxFrameLengthManual.Checked = True
                ' 3000 mm is 3000 / 304.8 ≈ 9.843 ft, so the frame runs past the 6 ft girder's
                ' end.
                form.TextBoxFrameLength.Text = "3000"
                form.RadioButtonOpeningTypeNone.Checked = True
                form.ButtonOK.PerformClick()
            End Sub)

        Assert.Equal(Result.Succeeded, outcome)
        ' The checks read the document as saved, not the live one.
        Dim doc = Saved(uiApp.ActiveUIDocument.Document)
        ' Single also proves that the run placed exactly one front frame.
        Dim frame = New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).Cast(Of FamilyInstance)().Single(Function(f) f.Symbol.FamilyName = "Dormer Front Double")
        Assert.Equal({"Standard", "4"}, {frame.Symbol.Name, frame.LevelId.ToString()})
        Assert.True(Axis(frame).GetEndPoint(0).IsAlmostEqualTo(New XYZ(0, 0, 10)) AndAlso Axis(frame).GetEndPoint(1).IsAlmostEqualTo(New XYZ(3000 / 304.8, 0, 10), 0.000001))
        Assert.Equal(3000 / 304.8, frame.LookupParameter("FrameLength").AsDouble(), 6)
        Assert.Equal(Math.PI / 4, frame.LookupParameter("FramePitchTopLeft").AsDouble(), 6)
        Assert.Equal({"Center", "1"}, {frame.LookupParameter("FrameJustification").AsString(), frame.LookupParameter("OpeningTypeNone").AsInteger().ToString()})

        ' The frame selected is updated: its family and type stay, it keeps its place and takes the new length.
        uiApp.ActiveUIDocument.Selection.SetElementIds({frame.Id})
        ' Captures how the form opens for an existing frame: family locked, manual position on,
        ' one type listed, and the length read back from the frame.
        Dim shown As New List(Of Object)
        AnswerEach(Of FormDormerFrame)(Sub() outcome = Runs.Run(New InsertDormerFrame(), uiApp),
            Sub(form)
                shown.AddRange({form.ComboBoxFrameFamily.Enabled, form.CheckBoxFramePositionManual.Checked, form.ComboBoxFrameType.Items.Count, form.TextBoxFrameLength.Text})
                form.CheckBoxFrameLengthManual.Checked = True
                form.TextBoxFrameLength.Text = "2000"
                form.ButtonOK.PerformClick()
            End Sub)
        Assert.Equal(Result.Succeeded, outcome)
        Assert.Equal(New Object() {False, True, 1, "3000"}, shown.ToArray())
        ' Updating lists only the types frames use; inserting, all of them.
        Dim families = {"Dormer Front Double", "Dormer Side Mono", "Dormer Side Double"}.Select(Function(name) New FilteredElementCollector(doc).OfClass(GetType(Family)).Cast(Of Family)().Single(Function(f) f.Name = name)).ToArray()
        ' With insert False, Dormer Side Mono lists 0 types because no frame uses them. With
        ' insert True it lists both Mono A and Mono B.
        Assert.Equal({0, 2}, {False, True}.Select(Function(insert) GalvoLio.Revit.Rafter.Core.DormerFrameLoadTypes(families(0), families(1), families(2), insert)("Dormer Side Mono").Count))
        ' doc is taken again so that the asserts see the second run's update.
        doc = Saved(uiApp.ActiveUIDocument.Document)
        ' Still a single front frame: updating did not add a second one.
        frame = New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).Cast(Of FamilyInstance)().Single(Function(f) f.Symbol.FamilyName = "Dormer Front Double")
        Assert.Equal(2000 / 304.8, frame.LookupParameter("FrameLength").AsDouble(), 6)
        ' The start stays at (0,0,10) and only the end moves, to 2000 / 304.8 ≈ 6.562 ft.
        Assert.True(Axis(frame).GetEndPoint(0).IsAlmostEqualTo(New XYZ(0, 0, 10)) AndAlso Axis(frame).GetEndPoint(1).IsAlmostEqualTo(New XYZ(2000 / 304.8, 0, 10), 0.000001))
    End Sub

    <Fact>
    Public Sub ConfigurationIsSavedAsATypeLoadedFromOneAndUnusedTypesArePurgedUntilCancel()
        Dim uiApp = OpenModel(Dormer & Beams)
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim outcome As Result
        AnswerEach(Of FormDormerFrame)(Sub() outcome = Runs.Run(New InsertDormerFrame(), uiApp),
            Sub(form)
                form.ComboBoxFrameFamily.SelectedItem = "Dormer Front Double"
                form.TextBoxVerticalStudSpacing.Text = "400"
                ' Save As is answered with OK and the name Wide. The new type exists in the
                ' document at once, while the form is still open.
                Clicking("OK", Sub() form.ButtonSaveAs.PerformClick(), input:="Wide")
                Dim wide = New FilteredElementCollector(doc).OfClass(GetType(FamilySymbol)).Single(Function(s) s.Name = "Wide")
                ' 400 mm is stored in feet, 400 / 304.8.
                Assert.Equal(400 / 304.8, wide.LookupParameter("VerticalStudSpacing").AsDouble(), 6)
                Assert.Equal("Wide", form.ComboBoxFrameType.SelectedItem)

                form.ComboBoxFrameType.SelectedItem = "Standard"
                ' Load copies Standard's stored values into the form: 1.9685 ft shows as 600 mm,
                ' and RidgeStudExists 0 leaves the box unchecked.
                form.ButtonLoad.PerformClick()
                Assert.Equal(600 / 304.8, form.TextBoxVerticalStudSpacing.GuiValue, 6)
                Assert.False(form.CheckBoxRidgeStudExists.Checked)

                ' Clicking returns the messages shown; the purge asks exactly one question.
                Assert.Equal({"Delete the dormer frame types that no frame uses?"}, Clicking("Yes", Sub() form.ButtonPurge.PerformClick()))
                ' Mono B and Wide are gone once the purge has run, while the form is still open.
                Assert.Equal({"Double", "Mono A", "Standard"}, TypeNames(doc))
                form.ButtonCancel.PerformClick()
            End Sub)

        ' Cancel rolls back both the Save As and the purge: the four original types return, Wide
        ' does not, and no frame was placed.
        Assert.Equal(Result.Cancelled, outcome)
        Assert.Equal({"Double", "Mono A", "Mono B", "Standard"}, TypeNames(doc))
        Assert.Equal(2, New FilteredElementCollector(doc).OfClass(GetType(FamilyInstance)).Count())
    End Sub

    <Fact>
    Public Sub LevelsBelowZeroAreListedByTheirElevation()
        ' Two levels below zero are added to the model. Level 1 and Level 2 appear in the list
        ' although this string does not declare them.
        Dim uiApp = OpenModel(Dormer & "<element id='5' class='Level' name='Pit' elevation='-6'/><element id='6' class='Level' name='Basement' elevation='-5'/>")
        Dim shown As New List(Of Object)
        AnswerEach(Of FormDormerFrame)(Sub() Runs.Run(New InsertDormerFrame(), uiApp),
            Sub(form)
                shown.AddRange(form.ComboBoxFrameLevel.Items.Cast(Of Object)())
                form.ButtonCancel.PerformClick()
            End Sub)
        ' Elevations are shown in mm: −6 ft = −1828.8 → −1829 and 10 ft = 3048. Pit comes before
        ' Basement, so the list follows elevation, not name.
        Assert.Equal({"Pit (-1829)", "Basement (-1524)", "Level 1 (0)", "Level 2 (3048)"}, shown)
    End Sub

    <Fact>
    Public Sub WithoutTheFamiliesTheCommandFails()
        Dim message As String = Nothing
        ' With only the beams loaded the command fails without showing any message box, and gives
        ' its reason through message.
        Assert.Empty(Ui.MessagesOf(Sub() Assert.Equal(Result.Failed, Runs.Run(New InsertDormerFrame(), OpenModel(Beams), message))))
        Assert.Equal("Load the dormer frame families first.", message)
    End Sub

End Class
