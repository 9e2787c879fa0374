Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter.Commands
Imports GalvoLio.Revit.Rafter.Forms

''' <summary>
''' InsertUpdateCollarBeam run from its command on the framing model, with FormCollar's pick loop.
''' </summary>
Public Class CollarTests

    <Fact>
    Public Sub DoubleCollarsGoBetweenEachRafterPairAtThePickedBeamsTop()
        ' The first queued pick selects the four rafters 60 to 63 at once, and the second selects
        ' the horizontal beam 70, whose height the collars take.
        Dim uiApp = FramingModel.Open("60,61,62,63", "70")
        Dim shown As String() = Nothing
        ' Run answers each FormCollar instance once, in the order they show, so the second action
        ' runs only because the pick button ends the first dialog and a new one opens after the
        ' pick.
        Dim ran = FramingModel.Run(Of FormCollar)(New InsertUpdateCollarBeam(), uiApp,
                                                 Sub(f)
                                                     ' Connection index 3 is the choice this test expects
                                                     ' to give two collars per rafter pair.
                                                     f.ComboBoxConnection.SelectedIndex = 3
                                                     f.ComboBoxBeamType.SelectedIndex = 0
                                                     f.CheckBoxVerticalCut.Checked = False
                                                     f.ButtonPickBeamZ.PerformClick()
                                                 End Sub,
                                                 Sub(f)
                                                     shown = {f.RadioButtonHFromLevel.Checked.ToString(), f.TextBoxHFromLevel.Text}
                                                     f.ButtonOK.PerformClick()
                                                 End Sub)

        Assert.Equal(Result.Succeeded, ran)
        ' The girder's top is 1524 above its level, the collar 150 deep.
        Assert.Equal({"True", "1374"}, shown)
        ' Rafter 60 rises from z 10 at y 0 to z 17.5 at y 10, so it reaches 15 at y = 10 * 5 / 7.5
        ' = 6.667, and rafter 61 mirrors it at 13.333. Each collar sits 0.164 ft (the 50 mm width)
        ' to either side of the rafter lines at x 0 and x 5.
        Assert.Equal({"11: -0.164,6.667,15 -0.164,13.333,15", "11: 0.164,6.667,15 0.164,13.333,15",
                      "11: 4.836,6.667,15 4.836,13.333,15", "11: 5.164,6.667,15 5.164,13.333,15"}, FramingModel.Beams(uiApp))
    End Sub

    <Fact>
    Public Sub UpdatedCollarFollowsThePickedRafterToItsNewHeight()
        ' Beam 80 is an existing collar at 13.75 ft picked for update, and rafter 60 is picked as
        ' the source beam.
        Dim uiApp = FramingModel.Open("80", "60")
        Dim shown As New List(Of String)
        Dim ran = FramingModel.Run(Of FormCollar)(New InsertUpdateCollarBeam(), uiApp,
                                                 Sub(f)
                                                     shown.Add(f.GroupBoxPickSourceBeam.Visible.ToString())
                                                     f.ButtonPickRafterBeam.PerformClick()
                                                 End Sub,
                                                 Sub(f)
                                                     ' The height shown is measured from Level 2: (13.75
                                                     ' - 10) * 304.8 = 1143, less the 150 depth, gives
                                                     ' 993.
                                                     shown.AddRange({f.LabelSourceBeamSelected.Visible.ToString(), f.TextBoxHFromLevel.Text})
                                                     ' 1374 plus the 150 depth puts the collar's line at
                                                     ' (1524 / 304.8) + 10 = 15 ft, where rafter 60 is at
                                                     ' y 6.667.
                                                     f.TextBoxHFromLevel.Text = "1374"
                                                     f.ButtonOK.PerformClick()
                                                 End Sub)

        Assert.Equal(Result.Succeeded, ran)
        Assert.Equal({"True", "True", "993"}, shown)
        ' Listing from id 80 yields a single beam, so the update moved collar 80 instead of adding
        ' a new instance.
        Assert.Equal({"11: 0,6.667,15 0,13.333,15"}, FramingModel.Beams(uiApp, 80))
    End Sub

    <Fact>
    Public Sub CollarToGirderNeedsAHorizontalGirderAndAHeightInRange()
        ' The resulting collar runs along rafter 60 and ends at beam 70, while the sloping beam 61
        ' is the girder pick that is refused.
        Dim uiApp = FramingModel.Open("60", "61", "70")
        ' Declared outside the lambda so that MessagesOf can collect the message boxes while the
        ' command's result is still read afterwards.
        Dim ran As Result
        Dim messages = Ui.MessagesOf(
            Sub() ran = FramingModel.Run(Of FormCollar)(New InsertUpdateCollarBeam(), uiApp,
                                                       Sub(f)
                                                           f.ComboBoxConnection.SelectedIndex = 0
                                                           f.ComboBoxBeamType.SelectedIndex = 0
                                                           ' With no girder picked yet, OK keeps the dialog
                                                           ' open and shows the first error.
                                                           f.ButtonOK.PerformClick()
                                                           f.ButtonPickGirder.PerformClick()
                                                       End Sub,
                                                       Sub(f) f.ButtonPickGirder.PerformClick(),
                                                       Sub(f)
                                                           ' 99999 lies outside the ±30500 range and is
                                                           ' refused; 0 is then accepted.
                                                           f.TextBoxHFromGirder.Text = "99999"
                                                           f.ButtonOK.PerformClick()
                                                           f.TextBoxHFromGirder.Text = "0"
                                                           f.ButtonOK.PerformClick()
                                                       End Sub))

        ' No girder yet, then a rafter picked as the girder, then a height out of range.
        Assert.Equal({"Error: Select girder beam.", "Error: Select girder beam.", "Error: Value must be between -30500.000 and 30500.000."}, messages)
        Assert.Equal(Result.Succeeded, ran)
        ' A height of 0 from the girder puts the collar at the girder's 15 ft, running from rafter
        ' 60 at y 6.667 to the girder line at y 10.
        Assert.Equal({"11: 0,6.667,15 0,10,15"}, FramingModel.Beams(uiApp))
    End Sub

End Class
