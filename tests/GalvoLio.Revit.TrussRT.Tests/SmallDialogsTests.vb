Imports Autodesk.Revit.DB

''' <summary>
''' The dialogs the truss commands of the next issue open: each opens with the values its caller
''' gives and hands back what was set on OK.
''' </summary>
Public Class SmallDialogsTests

    Private Shared ReadOnly Mm As Double = 1 / 304.8

    <Fact>
    Public Sub JackExpertAndFrameTwoBeamsReturnTheirValues()
        Dim jack = Ui.Config("MinLengthBEV", "300", "MinLengthBMD", "300", "MinLengthBMV", "300")
        Dim frame = Ui.Config("BeamB", "45", "BeamH", "195", "Spacing", "600", "Offset", "0")

        Assert.Equal(DialogResult.OK, Ui.Show(New DialogConfigGridJackExpert(jack), Sub(d)
                                                                                   d.TextBoxMinLengthBMD.Text = "450"
                                                                                   d.OK_Button.PerformClick()
                                                                               End Sub))
        Assert.Equal(DialogResult.OK, Ui.Show(New DialogConfigFrameTwoBeams(frame), Sub(d)
                                                                                   Assert.Equal("195", d.TextBoxBeamH.Text)
                                                                                   d.TextBoxSpacing.Text = "400"
                                                                                   d.OK_Button.PerformClick()
                                                                               End Sub))

        Assert.Equal("450", jack("MinLengthBMD"))
        Assert.Equal("400", frame("Spacing"))
    End Sub

    ''' <summary>
    ''' A value out of range is reported and keeps the dialog open; Cancel then leaves the caller's
    ''' values as they were.
    ''' </summary>
    <Fact>
    Public Sub ValueOutOfRangeKeepsTheDialogOpen()
        Dim frame = Ui.Config("BeamB", "45", "BeamH", "195", "Spacing", "600", "Offset", "0")
        Dim cantilever = Ui.Config("OFFrontHeelHeight", 0.5, "OFFrontVWOverhang", 0.5, "OFFrontVWh", 0.3, "OFNextVWh", 0.3, "OFHWh", 0.3,
                                "OFFrontVWBottomOffset", 0.0, "OFNextVWBottomOffset", 0.0, "OFNextVWWallOffset", 0.2, "OFHWWallOffset", 0.2, "Overhang", 1.0)
        Dim frameResult = Ui.Show(New DialogConfigFrameTwoBeams(frame), Sub(d)
                                                                         d.TextBoxBeamB.Text = "5"
                                                                         d.OK_Button.PerformClick()
                                                                         d.Cancel_Button.PerformClick()
                                                                     End Sub, "OK")
        Dim framingResult = Ui.Show(New FormModifyTrussOverhangFraming(cantilever), Sub(d)
                                                                                     d.TextBoxOFFrontVWOverhang.GuiValue = 2.0
                                                                                     d.ButtonOK.PerformClick()
                                                                                     d.ButtonCancel.PerformClick()
                                                                                 End Sub, "OK")

        Assert.Equal(DialogResult.Cancel, frameResult)
        Assert.Equal("45", frame("BeamB"))
        Assert.Equal(DialogResult.Cancel, framingResult)
        Assert.Equal(0.5, cantilever("OFFrontVWOverhang"))
    End Sub

    <Fact>
    Public Sub LoadFamiliesNotesCloseWithTheUsersAnswer()
        Assert.Equal(DialogResult.OK, Ui.Show(New DialogLoadFamilies("", False, False, Nothing), Sub(d) d.ButtonOK.PerformClick()))
        Assert.Equal(DialogResult.Cancel, Ui.Show(New DialogLoadFloorFamilies("", False, False, Nothing), Sub(d)
                                                                                                          Assert.Contains("Floor Truss", d.Label1.Text)
                                                                                                          d.ButtonCancel.PerformClick()
                                                                                                      End Sub))
    End Sub

    <Fact>
    Public Sub TrussSubFormsReturnTheirValues()
        Dim cantilever = Ui.Config("CantilLengthInc", True, "CantilWedge", False, "CantilVWeb", True)
        Dim jack = Ui.Config("HipRafter", True, "HipGirder", False, "EndJackOffset", 2.0, "EndJackTrussNumber", 3.0,
                          "SideJackOffset", 2.0, "SideJackTrussNumber", 3.0, "SideJacksConnectsTo", 1.0)
        Dim framing = Ui.Config("OFFrontHeelHeight", 0.5, "OFFrontVWOverhang", 0.5, "OFFrontVWh", 0.3, "OFNextVWh", 0.3, "OFHWh", 0.3,
                             "OFFrontVWBottomOffset", 0.0, "OFNextVWBottomOffset", 0.0, "OFNextVWWallOffset", 0.2, "OFHWWallOffset", 0.2, "Overhang", 1.0)

        Ui.Show(New FormModifyTrussCantilever(cantilever), Sub(d)
                                                            d.CheckBoxCantilWedge.Checked = True
                                                            d.ButtonOK.PerformClick()
                                                        End Sub)
        Ui.Show(New FormModifyTrussJack(jack), Sub(d)
                                                d.RadioButtonHipGirder.Checked = True
                                                d.TextBoxSideJackTrussNumber.Text = "4"
                                                d.ButtonOK.PerformClick()
                                            End Sub)
        Ui.Show(New FormModifyTrussOverhangFraming(framing), Sub(d)
                                                              d.TextBoxOFFrontVWOverhang.GuiValue = 300 * Mm
                                                              d.ButtonOK.PerformClick()
                                                          End Sub)

        Assert.Equal(True, cantilever("CantilWedge"))
        Assert.Equal(True, jack("HipGirder"))
        Assert.Equal(4.0, CDbl(jack("SideJackTrussNumber")))
        Assert.Equal(300 * Mm, CDbl(framing("OFFrontVWOverhang")), 9)
    End Sub

End Class
