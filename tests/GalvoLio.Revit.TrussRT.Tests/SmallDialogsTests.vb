Imports Autodesk.Revit.DB

''' <summary>
''' The paths of the small truss dialogs that the commands' tests don't take: values out of
''' range, Cancel, and the truss editor's jack and overhang framing settings.
''' </summary>
Public Class SmallDialogsTests

    ''' <summary>
    ''' Revit holds lengths in feet, and Mm is the foot length of one millimetre (1 / 304.8), so 300
    ''' * Mm ≈ 0.9843 ft.
    ''' </summary>
    Private Shared ReadOnly Mm As Double = 1 / 304.8

    ''' <summary>
    ''' A value out of range is reported and keeps the dialog open; Cancel then leaves the caller's
    ''' values as they were.
    ''' </summary>
    <Fact>
    Public Sub ValueOutOfRangeKeepsTheDialogOpen()
        ' The frame dialog's values are strings, while the overhang framing dialog's are Doubles;
        ' BeamB "45" is the value that must survive the refused edit below.
        Dim frame = Ui.Config("BeamB", "45", "BeamH", "195", "Spacing", "600", "Offset", "0")
        Dim cantilever = Ui.Config("OFFrontHeelHeight", 0.5, "OFFrontVWOverhang", 0.5, "OFFrontVWh", 0.3, "OFNextVWh", 0.3, "OFHWh", 0.3,
                                "OFFrontVWBottomOffset", 0.0, "OFNextVWBottomOffset", 0.0, "OFNextVWWallOffset", 0.2, "OFHWWallOffset", 0.2, "Overhang", 1.0)
        ' The handler enters a beam width of 5, clicks OK and then Cancel. A Cancel result below
        ' therefore means that OK was refused and the dialog stayed open for the second click.
        Dim frameResult = Ui.Show(New DialogConfigFrameTwoBeams(frame), Sub(d)
                                                                         d.TextBoxBeamB.Text = "5"
                                                                         d.OK_Button.PerformClick()
                                                                         d.Cancel_Button.PerformClick()
                                                                     End Sub, "OK")
        Dim framingResult = Ui.Show(New FormModifyTrussOverhangFraming(cantilever), Sub(d)
                                                                                     ' Same order as above: 2.0 for the front overhang is
                                                                                     ' refused on OK, and Cancel then ends the dialog.
                                                                                     d.TextBoxOFFrontVWOverhang.GuiValue = 2.0
                                                                                     d.ButtonOK.PerformClick()
                                                                                     d.ButtonCancel.PerformClick()
                                                                                 End Sub, "OK")

        ' Neither dictionary may change here. A dialog that wrote its controls into the caller's
        ' values before checking them would leave BeamB "5" or an overhang of 2.0.
        Assert.Equal(DialogResult.Cancel, frameResult)
        Assert.Equal("45", frame("BeamB"))
        Assert.Equal(DialogResult.Cancel, framingResult)
        Assert.Equal(0.5, cantilever("OFFrontVWOverhang"))
    End Sub

    ''' <summary>
    ''' Each form is ended with OK only, so both must pass their checks and copy their edited
    ''' controls into the dictionary they were built with.
    ''' </summary>
    <Fact>
    Public Sub TrussSubFormsReturnTheirValues()
        Dim jack = Ui.Config("HipRafter", True, "HipGirder", False, "EndJackOffset", 2.0, "EndJackTrussNumber", 3.0,
                          "SideJackOffset", 2.0, "SideJackTrussNumber", 3.0, "SideJacksConnectsTo", 1.0)
        Dim framing = Ui.Config("OFFrontHeelHeight", 0.5, "OFFrontVWOverhang", 0.5, "OFFrontVWh", 0.3, "OFNextVWh", 0.3, "OFHWh", 0.3,
                             "OFFrontVWBottomOffset", 0.0, "OFNextVWBottomOffset", 0.0, "OFNextVWWallOffset", 0.2, "OFHWWallOffset", 0.2, "Overhang", 1.0)

        Ui.Show(New FormModifyTrussJack(jack), Sub(d)
                                                d.RadioButtonHipGirder.Checked = True
                                                d.TextBoxSideJackTrussNumber.Text = "4"
                                                d.ButtonOK.PerformClick()
                                            End Sub)
        Ui.Show(New FormModifyTrussOverhangFraming(framing), Sub(d)
                                                              ' 300 mm in feet; the value read back is compared to
                                                              ' 9 decimal places rather than exactly.
                                                              d.TextBoxOFFrontVWOverhang.GuiValue = 300 * Mm
                                                              d.ButtonOK.PerformClick()
                                                          End Sub)

        Assert.Equal(True, jack("HipGirder"))
        ' The entry is read through CDbl, so it compares as 4.0 whether the typed "4" was stored
        ' as a number or as text.
        Assert.Equal(4.0, CDbl(jack("SideJackTrussNumber")))
        Assert.Equal(300 * Mm, CDbl(framing("OFFrontVWOverhang")), 9)
    End Sub

End Class
