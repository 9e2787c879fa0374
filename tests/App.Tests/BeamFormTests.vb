Imports GalvoLio.Revit.Rafter.Forms

''' <summary>
''' The beam dialogs: the caller's data in, lengths in feet, the user's values out on OK.
''' </summary>
Public Class BeamFormTests

    ''' <summary>
    ''' Both dialogs must show exactly this text, word for word, when a length box holds something
    ''' other than a number.
    ''' </summary>
    Private Const NotNumeric As String = "Error: Value must be in Numeric format."
    ''' <summary>
    ''' This is the message for a box left empty, which differs from the one for non-numeric text.
    ''' </summary>
    Private Const NotANumber As String = "Error: Enter numeric value."

    <Fact>
    Public Sub RafterUpdateReturnsItsValuesAndRefusesAnEmptyWidth()
        Dim uiApp = Ui.OpenHouse()
        Dim types = Ui.BeamTypes(uiApp)
        ' Lengths in the data are in feet. The cut of 0.2 ft is 60.96 mm, which the dialog shows
        ' rounded as "61".
        Dim data = Ui.Data("Cut=0.2;MultipleUpdate=True;IsHorizontalBeams=False;IsRafterBeam=True;EndType=3;CutBeamEnds=False;JustificationBottom=False")
        Dim form As New FormRafterUpdate With {.data = data, .beamTypes = types, .CurrentBeamType = types(1)}
        form.Show()
        Assert.Equal({"75", "200", "61"}, {form.TextBoxB.Text, form.TextBoxH.Text, form.TextBoxCutH.Text})

        ' A blank width must produce exactly one message, and only the empty-value one.
        form.TextBoxB.Text = ""
        Assert.Equal({NotANumber}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))

        form.TextBoxB.Text = "80"
        form.RadioApplyToAll.Checked = True
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        ' 80 mm is entered in the dialog and written back in feet (80 / 304.8 ≈ 0.26247), matched
        ' to 9 decimals. EndType 3 comes back unchanged from the input data.
        Assert.Equal(80 / 304.8, CDbl(data("b")), 9)
        Assert.Equal(3, CInt(data("EndType")))
        Assert.True(CBool(data("ApplyToAll")))
    End Sub

    <Fact>
    Public Sub FrameTwoBeamsReturnsItsValuesAndRefusesAText()
        Dim uiApp = Ui.OpenHouse()
        ' Spacing is 2 ft, which is 609.6 mm and is shown as "610".
        Dim config = Ui.Data("BeamB=0.2;BeamH=0.5;Spacing=2;Offset=0.5;JustificationBeginning=True;JustificationCenter=False")
        Dim form As New FormFrameTwoBeams(config) With {.beamTypes = Ui.BeamTypes(uiApp)}
        form.Show()
        Assert.Equal({"Frame Two Beams", "610", "50"}, {form.Text, form.TextBoxSpacing.Text, form.TextBoxBeamB.Text})

        ' Non-numeric text gets the NotNumeric message, not the NotANumber one.
        form.TextBoxSpacing.Text = "x"
        Assert.Equal({NotNumeric}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))
        form.TextBoxSpacing.Text = "300"
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal(300 / 304.8, CDbl(config("Spacing")), 9)
        ' The width written back is the 50 shown in the dialog, not the 0.2 ft that was passed in
        ' as BeamB.
        Assert.Equal(50 / 304.8, CDbl(config("BeamB")), 9)
    End Sub

End Class
