Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter.Commands
Imports GalvoLio.Revit.Rafter.Forms

''' <summary>
''' FrameOpeningsByFace and FrameTwoBeams run from their commands on the framing model.
''' </summary>
Public Class FrameBeamsTests

    <Fact>
    Public Sub OpeningsByFaceFramesEachPickedFaceAndOffersTheTypeUsedLast()
        ' One pick holds faces 1 and 2 of floor 30, which are the side faces of the floor opening
        ' at x 2 and y 3.
        Dim uiApp = FramingModel.Open("30/1,30/2")
        Dim title As String = Nothing
        Dim ran = FramingModel.Run(Of FormFrameTwoBeams)(New FrameOpeningsByFace(), uiApp,
                                                        Sub(f)
                                                            title = f.Text
                                                            ' Index 1 is type 12, the 75x200 section.
                                                            f.ComboBoxBeamType.SelectedIndex = 1
                                                            f.ButtonOK.PerformClick()
                                                        End Sub)

        Assert.Equal(Result.Succeeded, ran)
        Assert.Equal("Frame Openings by Face", title)
        ' Along the upper long edge of each face, the beam's side on the face.
        Assert.Equal({"12: 1.877,8,10 1.877,3,10", "12: 2,2.877,10 6,2.877,10"}, FramingModel.Beams(uiApp))

        Dim offered As String = Nothing
        ' Cancelled at the dialog, the second run must leave the two beams alone while still
        ' offering the 75x200 type chosen in the first run.
        ran = FramingModel.Run(Of FormFrameTwoBeams)(New FrameOpeningsByFace(), uiApp,
                                                    Sub(f)
                                                        offered = f.ComboBoxBeamType.Text
                                                        f.ButtonCancel.PerformClick()
                                                    End Sub)
        Assert.Equal(Result.Cancelled, ran)
        Assert.Equal("Rectangular Timber : 75x200", offered)
        Assert.Equal(2, FramingModel.Beams(uiApp).Count)
    End Sub

    <Fact>
    Public Sub TwoBeamsAreFramedFromTheStartOffsetAtTheSpacing()
        ' Rafters 60 and 62 lie 5 ft apart, which is 1524 mm.
        Dim uiApp = FramingModel.Open("60", "62")
        Dim ran = FramingModel.Run(Of FormFrameTwoBeams)(New FrameTwoBeams(), uiApp,
                                                        Sub(f)
                                                            f.ComboBoxBeamType.SelectedIndex = 1
                                                            f.TextBoxSpacing.Text = "500"
                                                            f.TextBoxOffset.Text = "300"
                                                            f.RadioButtonJustificationBeginning.Checked = True
                                                            f.ButtonOK.PerformClick()
                                                        End Sub)

        Assert.Equal(Result.Succeeded, ran)
        ' From the beginning, 300, 800 and 1300 mm give 0.984, 2.625 and 4.265 ft; 1800 would pass
        ' 1524 and does not appear. The new beams follow the rafters' slope.
        Assert.Equal({"12: 0.984,0,10 0.984,10,17.5", "12: 2.625,0,10 2.625,10,17.5", "12: 4.265,0,10 4.265,10,17.5"}, FramingModel.Beams(uiApp))
    End Sub

    <Fact>
    Public Sub CentredBeamsLeaveEqualEndGaps()
        Dim uiApp = FramingModel.Open("60", "62")
        FramingModel.Run(Of FormFrameTwoBeams)(New FrameTwoBeams(), uiApp,
                                              Sub(f)
                                                  f.ComboBoxBeamType.SelectedIndex = 0
                                                  f.TextBoxSpacing.Text = "600"
                                                  f.RadioButtonJustificationCenter.Checked = True
                                                  f.ButtonOK.PerformClick()
                                              End Sub)

        ' 1524 between the beams: 162, 762, 1362.
        Assert.Equal({"11: 0.531,0,10 0.531,10,17.5", "11: 2.5,0,10 2.5,10,17.5", "11: 4.469,0,10 4.469,10,17.5"}, FramingModel.Beams(uiApp))
    End Sub

    <Fact>
    Public Sub WrongPicksEndFailedWithTheirMessage()
        ' Picks: beam 60 twice for FrameTwoBeams, then face 0 of wall 20 for FrameOpeningsByFace.
        Dim uiApp = FramingModel.Open("60", "60", "20/0")
        Dim ran As Result
        Dim message As String = Nothing
        ' No answers are given and no message box appears; the failure comes back only in the
        ' message.
        Assert.Empty(Ui.MessagesOf(Sub() ran = FramingModel.Run(Of FormFrameTwoBeams)(New FrameTwoBeams(), uiApp, message)))
        Assert.Equal(Result.Failed, ran)
        Assert.Equal("Pick two different straight beams.", message)

        ' A wall is no roof or floor: the pick takes nothing.
        ran = FramingModel.Run(Of FormFrameTwoBeams)(New FrameOpeningsByFace(), uiApp, message, Sub(f) f.ButtonOK.PerformClick())
        Assert.Equal(Result.Failed, ran)
        Assert.Equal("Pick faces of openings in roofs or floors.", message)
        ' Neither failed run added a beam.
        Assert.Empty(FramingModel.Beams(uiApp))
    End Sub

End Class
