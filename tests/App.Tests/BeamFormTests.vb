Imports GalvoLio.Revit.Rafter.Forms

''' <summary>
''' The beam dialogs: the caller's data in, lengths in feet, the user's values out on OK.
''' </summary>
Public Class BeamFormTests

    Private Const NotNumeric As String = "Error: Value must be in Numeric format."
    Private Const NotANumber As String = "Error: Enter numeric value."

    <Fact>
    Public Sub RafterCreateReturnsItsValuesAndRefusesATooSmallSpacing()
        Dim uiApp = Ui.OpenHouse()
        Dim data = Ui.Data("Beam=;Cut=0.1;Spacing=2;IsHorizontalBeams=False;IsRafterBeam=True;EndType=1;HorizontalDirection=False;CutBeamEnds=False;JustificationBottom=True;RoofTop=True")
        Dim form As New FormRafterCreate With {.data = data, .beamTypes = Ui.BeamTypes(uiApp), .familyKey = "Beam"}
        form.Show()
        Assert.Equal({"Configure Beams", "610", "50", "150", "Fixed spacing"}, {form.Text, form.TextBoxSpacing.Text, form.TextBoxB.Text, form.TextBoxH.Text, form.LabelSpacing.Text})

        form.TextBoxSpacing.Text = "0"
        Assert.Equal({"Error: Value must be between 1.000 and 50000.000."}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))
        Assert.True(form.Visible)

        form.TextBoxSpacing.Text = "600"
        form.ComboBoxBeamType.SelectedIndex = 1
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal(600 / 304.8, CDbl(data("Spacing")), 9)
        Assert.Equal(200 / 304.8, CDbl(data("h")), 9)
        Assert.Equal("Rectangular Timber : 75x200", data("Beam"))
        Assert.True(CBool(data("JustificationBottom")))
    End Sub

    <Fact>
    Public Sub RafterUpdateReturnsItsValuesAndRefusesAnEmptyWidth()
        Dim uiApp = Ui.OpenHouse()
        Dim types = Ui.BeamTypes(uiApp)
        Dim data = Ui.Data("Cut=0.2;MultipleUpdate=True;IsHorizontalBeams=False;IsRafterBeam=True;EndType=3;CutBeamEnds=False;JustificationBottom=False")
        Dim form As New FormRafterUpdate With {.data = data, .beamTypes = types, .CurrentBeamType = types(1)}
        form.Show()
        Assert.Equal({"75", "200", "61"}, {form.TextBoxB.Text, form.TextBoxH.Text, form.TextBoxCutH.Text})

        form.TextBoxB.Text = ""
        Assert.Equal({NotANumber}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))

        form.TextBoxB.Text = "80"
        form.RadioApplyToAll.Checked = True
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal(80 / 304.8, CDbl(data("b")), 9)
        Assert.Equal(3, CInt(data("EndType")))
        Assert.True(CBool(data("ApplyToAll")))
    End Sub

    <Fact>
    Public Sub HipValleyIsNamedByTheBeamAndRefusesATooDeepCut()
        Dim uiApp = Ui.OpenHouse()
        Dim data = Ui.Data("BeamName=Valley;EndType=1;Cut=0.1")
        Dim form As New FormHipValley With {.data = data, .beamTypes = Ui.BeamTypes(uiApp)}
        form.Show()
        Assert.Equal("Configure Valley Beams", form.Text)

        form.TextBoxCutH.Text = "1000"
        Assert.Equal({"Error: Value must be between 0.000 and 999.000."}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))

        form.TextBoxCutH.Text = "40"
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal(40 / 304.8, CDbl(data("Cut")), 9)
        Assert.Equal(50 / 304.8, CDbl(data("b")), 9)
    End Sub

    <Fact>
    Public Sub FrameTwoBeamsReturnsItsValuesAndRefusesAText()
        Dim uiApp = Ui.OpenHouse()
        Dim config = Ui.Data("BeamB=0.2;BeamH=0.5;Spacing=2;Offset=0.5;JustificationBeginning=True;JustificationCenter=False")
        Dim form As New FormFrameTwoBeams(config) With {.beamTypes = Ui.BeamTypes(uiApp)}
        form.Show()
        Assert.Equal({"Frame Two Beams", "610", "50"}, {form.Text, form.TextBoxSpacing.Text, form.TextBoxBeamB.Text})

        form.TextBoxSpacing.Text = "x"
        Assert.Equal({NotNumeric}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))
        form.TextBoxSpacing.Text = "300"
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal(300 / 304.8, CDbl(config("Spacing")), 9)
        Assert.Equal(50 / 304.8, CDbl(config("BeamB")), 9)
    End Sub

    <Fact>
    Public Sub SplitBeamSystemReturnsItsValuesAndThePickedSide()
        Dim config = Ui.Data("Spacing=2;OffsetLeft=1;OffsetRight=1;InsertMiddleBeam=False;PickOffsetLeftAlignLeft=True;PickOffsetLeftAlignMiddle=False;PickOffsetLeftAlignRight=False;" &
                             "PickOffsetRightAlignLeft=False;PickOffsetRightAlignMiddle=True;PickOffsetRightAlignRight=False;LengthLeft=5;LengthRight=5;" &
                             "PickOffsetLeftPickedNow=True;PickOffsetLeftOffset=0.5;PickOffsetRightPickedNow=False;PickOffsetRightOffset=0")
        Dim form As New FormSplitBeamSystem(config)
        form.Show()
        Assert.Equal({"Split Beam System", "152"}, {form.Text, form.TextBoxOffsetLeft.Text})
        Assert.False(CBool(config("PickOffsetLeftPickedNow")))

        form.TextBoxSpacing.Text = "-"
        Assert.Equal({NotNumeric}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))
        form.TextBoxSpacing.Text = "600"
        form.ButtonPickOffsetRight.PerformClick()
        Assert.Equal(DialogResult.Retry, form.DialogResult)
        Assert.Equal("PickOffsetRight", form.Pick)
        Assert.Equal(600 / 304.8, CDbl(config("Spacing")), 9)
        Assert.True(CBool(config("PickOffsetRightAlignMiddle")))
    End Sub

End Class
