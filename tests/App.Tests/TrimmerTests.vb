Imports GalvoLio.Revit.Rafter.Forms

Public Class TrimmerTests

    Private Shared Function Config() As Dictionary(Of String, Object)
        ' Key=value pairs separated by semicolons. In each radio group (rotation, vertical,
        ' horizontal, start cut, end cut) exactly one entry is True, and the custom angle starts
        ' at 0.
        Return Ui.Data("BeamB=0.2;BeamH=0.5;PlaceOnStart=True;PlaceOnEnd=False;RotationVertical=True;RotationHorizontal=False;RotationCustom=False;RotationAngle=0;" &
                       "VerticalCut=True;VerticalMove=False;VerticalNothing=False;VerticalOffset=0.1;HorizontalInside=True;HorizontalOutside=False;" &
                       "CutStartNoCut=True;CutStartBisection=False;CutStartBisectionPerpendicular=False;CutStartPerpendicular=False;CutStartByAxis=False;CutStartLikeOther=False;" &
                       "CutEndNoCut=False;CutEndBisection=False;CutEndBisectionPerpendicular=False;CutEndPerpendicular=False;CutEndByAxis=False;CutEndLikeOther=True;" &
                       "PlaceOnStart_Enabled=True;PlaceOnEnd_Enabled=True;RotationVerticalOnlyOnStart=False;RotationVerticalOnlyOnEnd=True")
    End Function

    <Fact>
    Public Sub TrimmerReturnsItsValuesAndRefusesAnAngleOutOfRange()
        ' The form writes its results back into this same dictionary, which the asserts below
        ' read.
        Dim config = TrimmerTests.Config()
        Dim form As New FormTrimmer(True, config) With {.beamTypes = Ui.BeamTypes(Ui.OpenHouse())}
        form.Show()
        Assert.Equal({"Trimmer", "Rotation", "50"}, {form.Text, form.GroupBoxRotation.Text, form.TextBoxBeamB.Text})

        form.RadioButtonRotationCustom.Checked = True
        ' 200° lies outside −180..180, so OK yields only this error message.
        form.TextBoxRotationAngle.Text = "200"
        Assert.Equal({"Error: Value must be between -180.00 and 180.00."}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))

        ' 30° is accepted and stored in radians: 30 × π/180 = π/6 ≈ 0.5236, checked to 9 decimals.
        form.TextBoxRotationAngle.Text = "30"
        form.RadioButtonCutStartByAxis.Checked = True
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal(Math.PI / 6, CDbl(config("RotationAngle")), 9)
        ' The chosen start cut and the custom rotation are both stored as True.
        Assert.True(CBool(config("CutStartByAxis")))
        Assert.True(CBool(config("RotationCustom")))
    End Sub

    <Fact>
    Public Sub TrimmerHelpButtonsOpenOneHelpWindowAtATime()
        Dim form As New FormTrimmer(False, TrimmerTests.Config())
        form.Show()

        ' Each help button opens its own help window.
        form.ButtonHelpRotation.PerformClick()
        Dim rotation = Application.OpenForms.OfType(Of FormTrimmerHelpRotation)().Single()
        Assert.Equal({"Trimmer - Rotation", "Rotation", "Vertical", "Horizontal", "Custom"},
                     {rotation.Text, rotation.GroupBoxRotation.Text, rotation.LabelRotationVertical.Text, rotation.LabelRotationHorizontal.Text, rotation.LabelRotationCustom.Text})

        form.ButtonHelpZDirectionPosition.PerformClick()
        Dim position = Application.OpenForms.OfType(Of FormTrimmerHelpZDirPos)().Single()
        Assert.Equal({"Z-Direction position", "Cut top by slope", "Do nothing"}, {position.GroupBoxZDirectionPosition.Text, position.LabelVerticalCut.Text, position.LabelVerticalNothing.Text})
        ' Opening the position help has closed the rotation help, so only one help window is open
        ' at a time.
        Assert.False(rotation.Created)

        form.ButtonHelpPosInSBS.PerformClick()
        Assert.Equal("Inside of beam system", Application.OpenForms.OfType(Of FormTrimmerHelpPosInSBS)().Single().LabelHorizontalInside.Text)
        form.ButtonHelpEndCuts.PerformClick()
        Dim endCuts = Application.OpenForms.OfType(Of FormTrimmerHelpEndCuts)().Single()
        Assert.Equal("Cut by next line axis", endCuts.LabelCutByAxis.Text)
        ' The end-cuts help closes through its own OK button with result OK.
        endCuts.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, endCuts.DialogResult)
        form.Close()
    End Sub

End Class
