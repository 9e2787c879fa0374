Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Revit.Libs

''' <summary>
''' The collar dialog: user units (mm) from the caller, and level elevations in feet.
''' </summary>
Public Class CollarGirderRidgeTests

    <Fact>
    Public Sub CollarReturnsTheHeightFromTheRidgeAndRefusesANarrowBeam()
        Dim uiApp = Ui.OpenHouse()
        ' Heights are in mm: the collar sits at 4500 under a ridge at 6000, the source beam is 50
        ' wide, and no level holds the collar height yet.
        Dim data = Ui.Data("UpdateMode=True;IsCollarToBeamMode=False;CollarB=50;CollarH=150;CollarZ=4500;CollarType=0;TopZ=6000;LimitMinZ=0;LimitMaxZ=0;" &
                           "PickedSourceBeamDefined=True;PickedSourceBeamB=50;PickedSourceBeamH=200;PickedGirderDefined=False;PickedGirderPreDefined=False;PickedGirderZ=0;PickedGirderB=0;PickedGirderH=0;PickedGirderTop=True;" &
                           "PickedBeamZPicked=False;PickedBeamZPickedNow=False;PickedBeamZLevelProjectElevation=0;PickedBeamZOffset=0;VerticalCut=False;VerticalCutDistance=0")
        ' The level list comes from the opened model; the combo shows each elevation in mm, 3048
        ' mm being 10 ft.
        data("LevelList") = MyLevel.LevelList(uiApp.ActiveUIDocument.Document)
        data("CollarHLevel") = Nothing
        Dim form As New FormCollar(data) With {.beamTypes = Ui.BeamTypes(uiApp), .beamTypesDouble = Ui.BeamTypes(uiApp)}
        form.Show()
        ' The height from the top is the ridge less the collar elevation: 6000 - 4500 = 1500.
        Assert.Equal({"Collar beams", "1500", "(Ridge elevation: 6000)", "Dimensions: 50x200", "Level 2 (3048)", "Pick...", "Pick girder..."},
                     {form.Text, form.TextBoxHFromTop.Text, form.LabelRidgeElevation.Text, form.LabelSourceBeamDimensions.Text, form.ComboBoxLevels.Items(1).ToString(),
                      form.ButtonPickBeamZ.Text, form.ButtonPickGirder.Text})

        ' A width of 0 is below the allowed 1, so OK shows one error and the dialog stays open.
        form.TextBoxB.Text = "0"
        Assert.Equal({"Error: Value must be between 1.000 and 3050.000."}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))
        form.TextBoxB.Text = "60"
        ' The returned elevation is again the ridge less the height from the top: 6000 - 1200 =
        ' 4800.
        form.TextBoxHFromTop.Text = "1200"
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal({60.0, 4800.0}, {form.m_CollarB, form.m_CollarZ})
        ' With the height given from the ridge, the dialog hands back no level.
        Assert.Null(form.m_CollarHLevel)
    End Sub

End Class
