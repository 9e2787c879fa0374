Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.TrussRT.Commands

''' <summary>
''' Copying and changing trusses under the sample's roof (footprint 30 x 20 ft): the
''' trusses span it along y, so their left is toward x = 0.
''' </summary>
Public Class CopyTrussTests

    Private Shared ReadOnly Mm As Double = 1 / 304.8

    ''' <summary>
    ''' The sample model with a truss of the type at each x, from y0 to y1, marked T1, T2 …; their ids.
    ''' </summary>
    Friend Shared Function WithTrusses(uiApp As UIApplication, y0 As Double, y1 As Double, ParamArray trusses As Double()) As List(Of Integer)
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim ids As New List(Of Integer)
        Using t As New Transaction(doc, "Trusses")
            t.Start()
            ' The ParamArray is read in pairs (x, type id), so i steps by 2; an odd count throws
            ' on the last pair. Marks come from i \ 2 + 1: i = 0 gives T1, i = 2 gives T2.
            For i = 0 To trusses.Length - 1 Step 2
                ' The type id arrives as a Double and goes through CInt; for example, 30 becomes
                ' ElementId 30.
                Dim trussType = CType(doc.GetElement(New ElementId(CInt(trusses(i + 1)))), FamilySymbol)
                ' Every truss goes on level 4 at z = 9.84 ft and runs along y at its own x, so the
                ' truss x is the first value of each pair.
                ids.Add(Core.PlaceTruss(trussType, CType(doc.GetElement(New ElementId(4)), Level), New XYZ(trusses(i), y0, 9.84), New XYZ(trusses(i), y1, 9.84),
                                        New Dictionary(Of String, Object) From {{"Mark", "T" & (i \ 2 + 1)}}).Id.IntegerValue)
            Next
            ' All trusses commit in one transaction, so later reads of the document see them
            ' together.
            t.Commit()
        End Using
        Return ids
    End Function

    Private Shared Sub Pick(uiApp As UIApplication, ParamArray ids As Integer())
        For Each id In ids
            ' One pick is queued per id in the order given, with duplicates kept; 278 relies on
            ' this to queue the same truss twice.
            uiApp.ActiveUIDocument.Selection.QueuePick(id.ToString())
        Next
    End Sub

    ''' <summary>
    ''' The saved model's trusses from left to right: x, length, mark, type id, left pitch.
    ''' </summary>
    Private Shared Function SavedTrusses(uiApp As UIApplication) As List(Of Object())
        ' Values are rounded to 6 places so they compare exactly with the asserted literals; for
        ' example, a 30° pitch, π/6, becomes 0.523599. Rows are sorted by x, so they come out left
        ' to right whatever order the elements are in.
        Return Core.Trusses(Model.Saved(uiApp)).Select(Function(t) New Object() {
            Math.Round(Core.SpanLine(t).Origin.X, 6), Math.Round(Core.SpanLine(t).Length, 6), t.LookupParameter("Mark").AsString(),
            t.Symbol.Id.IntegerValue, Math.Round(t.LookupParameter("PitchLeft").AsDouble(), 6)}).OrderBy(Function(t) CDbl(t(0))).ToList()
    End Function

    <Fact>
    Public Sub ArrayToTheRightNumbersTheCopiesAndTakesTheRoof()
        Dim uiApp = Model.Open()
        ' This places one truss of type 30 at x = 5 from y = 0 to 20 and queues it as the pick.
        Pick(uiApp, WithTrusses(uiApp, 0, 20, 5, 30).ToArray())
        ' The handler is registered before Start because the dialog opens inside Start.
        Ui.When(Of FormCopyTruss)(Sub(d)
                                      Assert.True(d.RadioButtonActionAutoArray.Enabled)
                                      Assert.False(d.CheckBoxCheckEndCuts.Visible)
                                      ' PerformClick is used rather than setting Checked, so the
                                      ' button's click handler runs as it would for a user.
                                      d.RadioButtonActionArray.PerformClick()
                                      d.RadioButtonDirectionRight.Checked = True
                                      d.TextBoxSpacing.GuiValue = 5.0
                                      d.TextBoxAmount.Text = "3"
                                      d.CheckBoxIncrementNumber.Checked = True
                                      d.CheckBoxUpdateFromRoof.Checked = True
                                      ' Amount 3 with spacing 5 to the right yields three trusses
                                      ' in all, as 229 shows: the original and two copies.
                                      d.ButtonOK.PerformClick()
                                  End Sub)

        Assert.Equal(Result.Succeeded, New CopyTruss().Start(uiApp, Nothing, False))

        Assert.True(Ui.Done())
        ' The copies land at 5 + 5 = 10 and 10 + 5 = 15 and are numbered T2 and T3. Only they take
        ' the roof's 30° pitch (0.523599 rad); the original keeps pitch 0.
        Assert.Equal({New Object() {5.0, 20.0, "T1", 30, 0.0}, New Object() {10.0, 20.0, "T2", 30, 0.523599}, New Object() {15.0, 20.0, "T3", 30, 0.523599}},
                     SavedTrusses(uiApp))
    End Sub

    ''' <summary>
    ''' A truss cut at 45° at its end is shortened by the spacing at each copy; the dialog refuses
    ''' more copies than its length allows.
    ''' </summary>
    <Fact>
    Public Sub CopiesOfATrussWithACutEndAreShortenedWhileTheyFit()
        Dim uiApp = Model.Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim id = WithTrusses(uiApp, 0, 12, 15, 30)(0)
        Using t As New Transaction(doc, "Cut")
            t.Start()
            ' CutEndAngle is set to π/4, which is 45°.
            doc.GetElement(New ElementId(id)).LookupParameter("CutEndAngle").Set(Math.PI / 4)
            t.Commit()
        End Using
        Pick(uiApp, id)
        Ui.When(Of FormCopyTruss)(Sub(d)
                                      d.RadioButtonDirectionLeft.Checked = True
                                      d.CheckBoxUpdateFromRoof.Checked = False
                                      d.TextBoxSpacing.GuiValue = 5.0
                                      d.CheckBoxCheckEndCuts.Checked = True
                                      d.RadioButtonActionArray.PerformClick()
                                      d.RadioButtonShorten.PerformClick()
                                      ' At 45° each 5 ft step takes 5 ft off the length: 12, then
                                      ' 7, then 2. A fourth truss, at x = 0, would need 12 − 15 =
                                      ' −3 ft, so OK is refused and the dialog stays visible.
                                      d.TextBoxAmount.Text = "4"
                                      d.ButtonOK.PerformClick()
                                      Assert.True(d.Visible)
                                      d.TextBoxAmount.Text = "3"
                                      d.ButtonOK.PerformClick()
                                  End Sub)
        Ui.Answer("OK")

        Assert.Equal(Result.Succeeded, New CopyTruss().Start(uiApp, Nothing, False))

        Assert.True(Ui.Done())
        ' Stepping left from x = 15 by 5 gives trusses at 15, 10 and 5; sorted by x these read 5,
        ' 10, 15, with lengths 2, 7 and 12 ft.
        Assert.Equal({5.0, 10.0, 15.0}, SavedTrusses(uiApp).Select(Function(t) CDbl(t(0))))
        Assert.Equal({2.0, 7.0, 12.0}, SavedTrusses(uiApp).Select(Function(t) CDbl(t(1))))
    End Sub

    ''' <summary>
    ''' The reference truss picked through Retry takes the short space: 10.5 ft at 5 ft leaves 0.5 ft
    ''' next to it.
    ''' </summary>
    <Fact>
    Public Sub AutoCopyFillsBetweenTwoTrussesWithTheShortSpaceAtThePickedOne()
        Dim uiApp = Model.Open()
        ' Trusses of type 30 are placed at x = 5 and x = 15.5, leaving a 10.5 ft gap.
        Dim ids = WithTrusses(uiApp, 0, 20, 5, 30, 15.5, 30)
        ' ids(1) is queued twice: once as the second truss, and once for the reference truss
        ' picked through ButtonPickTruss.
        Pick(uiApp, ids(0), ids(1), ids(1))
        Ui.When(Of FormAutoCopyTrusses)(Sub(d)
                                            d.RadioButtonLessSpacingOneSide.PerformClick()
                                            d.ButtonPickTruss.PerformClick()
                                        End Sub)
        ' This second handler answers the dialog when it shows again after the pick.
        Ui.When(Of FormAutoCopyTrusses)(Sub(d)
                                            Assert.True(d.ButtonPickTruss.Enabled)
                                            d.TextBoxSpacing.GuiValue = 5.0
                                            d.ButtonOK.PerformClick()
                                        End Sub)

        Assert.Equal(Result.Succeeded, New AutoCopyOnlyTwoTruss().Start(uiApp, Nothing, False))

        Assert.True(Ui.Done())
        ' From 5, full 5 ft steps reach 10 and 15, leaving the 0.5 ft short space beside the
        ' picked truss at 15.5.
        Assert.Equal({5.0, 10.0, 15.0, 15.5}, SavedTrusses(uiApp).Select(Function(t) CDbl(t(0))))
    End Sub

    ''' <summary>
    ''' A copy 5 ft to the right takes the new type, the pitch and the next number; the truss stays.
    ''' </summary>
    <Fact>
    Public Sub ChangeTrussTypeCopiesTheTrussWithTheNewTypeAndPitch()
        Dim uiApp = Model.Open()
        Pick(uiApp, WithTrusses(uiApp, 0, 20, 5, 30).ToArray())
        Ui.When(Of DialogChangeTrussType)(Sub(d)
                                              ' The combo box starts on the picked truss's type,
                                              ' which is type 30 in the saved rows.
                                              Assert.Equal("TrussB_Common: 45x145-45x145-45x95-45x95", d.ComboBoxTrussType.SelectedItem)
                                              d.ComboBoxTrussType.SelectedItem = "TrussB_Common: 45x195-45x145-45x95-45x95"
                                              ' A pitch of 95 is refused, so the dialog must still
                                              ' be visible after OK.
                                              d.TextBoxPitch.Text = "95"
                                              d.OK_Button.PerformClick()
                                              Assert.True(d.Visible)
                                              d.TextBoxPitch.Text = "35"
                                              d.RadioButtonActionCopy.PerformClick()
                                              ' The distance is −1524 mm, which is 5 ft, yet the
                                              ' copy is saved at x = 10, to the right of the truss
                                              ' at 5.
                                              d.TextBoxMoveCopyDistance.Text = "-1524"
                                              d.CheckBoxIncrementNumber.Checked = True
                                              d.OK_Button.PerformClick()
                                          End Sub)
        Ui.Answer("OK")

        Assert.Equal(Result.Succeeded, New ReplaceTrussWithTrussTypeFromProject().Start(uiApp, Nothing, False))

        Assert.True(Ui.Done())
        ' The copy has type 31, mark T2 and pitch 35° = 35π/180, about 0.610865 rad after
        ' rounding; the original row is unchanged.
        Assert.Equal({New Object() {5.0, 20.0, "T1", 30, 0.0}, New Object() {10.0, 20.0, "T2", 31, Math.Round(35 * Math.PI / 180, 6)}},
                     SavedTrusses(uiApp))
    End Sub

    ''' <summary>
    ''' The dialog offers the other truss's type; Cancel leaves the model as it was.
    ''' </summary>
    <Fact>
    Public Sub CancelOfTheTypeFromAnotherTrussLeavesTheModelUnchanged()
        Dim uiApp = Model.Open()
        ' Two trusses are picked, at x = 5 (type 30) and x = 9 (type 31).
        Pick(uiApp, WithTrusses(uiApp, 0, 20, 5, 30, 9, 31).ToArray())
        ' The baseline is taken after the trusses are committed, so the comparison at 340 covers
        ' only what the command does.
        Dim before = SavedTrusses(uiApp)
        Ui.When(Of DialogChangeTrussType)(Sub(d)
                                              ' The combo box offers the type of the other picked
                                              ' truss, type 31.
                                              Assert.Equal("TrussB_Common: 45x195-45x145-45x95-45x95", d.ComboBoxTrussType.SelectedItem)
                                              d.RadioButtonActionMove.PerformClick()
                                              d.Cancel_Button.PerformClick()
                                          End Sub)

        Assert.Equal(Result.Cancelled, New ReplaceTrussWithTrussTypeFromOtherTrussType().Start(uiApp, Nothing, False))

        Assert.True(Ui.Done())
        Assert.Equal(before, SavedTrusses(uiApp))
    End Sub

    ''' <summary>
    ''' Nothing picked and a roof picked for a truss cancel; a model without truss families fails
    ''' with a message.
    ''' </summary>
    <Fact>
    Public Sub NothingOrAWrongElementPickedCancelsAndAModelWithoutTrussFamiliesFails()
        Dim uiApp = Model.Open()
        WithTrusses(uiApp, 0, 20, 5, 30)
        Dim before = SavedTrusses(uiApp)
        ' This second model stands apart from uiApp; by 364 it has no truss types.
        Dim house = Model.Open("House.xml")
        Dim core As New Core With {.uiApp = house, .action = "AutoCopyOnlyTwoTruss"}

        ' No pick is queued, so CopyTruss gets no truss and returns Cancelled.
        Dim nothingPicked = New CopyTruss().Start(uiApp, Nothing, False)
        ' Element 50 is the roof, not a truss, so the command cancels.
        Pick(uiApp, 50)
        Dim roofPicked = New ReplaceTrussWithTrussTypeFromProject().Start(uiApp, Nothing, False)
        ' StartProtected keeps its outcome on core in Result and message, which are checked at 363
        ' and 364.
        core.StartProtected()

        Assert.Equal(Result.Cancelled, nothingPicked)
        Assert.Equal(Result.Cancelled, roofPicked)
        Assert.Equal(before, SavedTrusses(uiApp))
        Assert.Equal(Result.Failed, core.Result)
        Assert.Equal("No truss types found in model. Please run 'Load Truss Types' command.", core.message)
    End Sub

End Class
