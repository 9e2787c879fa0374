Imports Autodesk.Revit.DB
Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Revit.Libs

''' <summary>
''' The dialogs that take user units (mm) from the caller, and level elevations in feet.
''' </summary>
Public Class CollarGirderRidgeTests

    <Fact>
    Public Sub CollarReturnsTheHeightFromTheRidgeAndRefusesANarrowBeam()
        Dim uiApp = Ui.OpenHouse()
        Dim data = Ui.Data("UpdateMode=True;IsCollarToBeamMode=False;CollarB=50;CollarH=150;CollarZ=4500;CollarType=0;TopZ=6000;LimitMinZ=0;LimitMaxZ=0;" &
                           "PickedSourceBeamDefined=True;PickedSourceBeamB=50;PickedSourceBeamH=200;PickedGirderDefined=False;PickedGirderPreDefined=False;PickedGirderZ=0;PickedGirderB=0;PickedGirderH=0;PickedGirderTop=True;" &
                           "PickedBeamZPicked=False;PickedBeamZPickedNow=False;PickedBeamZLevelProjectElevation=0;PickedBeamZOffset=0;VerticalCut=False;VerticalCutDistance=0")
        data("LevelList") = MyLevel.LevelList(uiApp.ActiveUIDocument.Document)
        data("CollarHLevel") = Nothing
        Dim form As New FormCollar(data) With {.beamTypes = Ui.BeamTypes(uiApp), .beamTypesDouble = Ui.BeamTypes(uiApp)}
        form.Show()
        Assert.Equal({"Collar beams", "1500", "(Ridge elevation: 6000)", "Dimensions: 50x200", "Level 2 (3048)", "Pick...", "Pick girder..."},
                     {form.Text, form.TextBoxHFromTop.Text, form.LabelRidgeElevation.Text, form.LabelSourceBeamDimensions.Text, form.ComboBoxLevels.Items(1).ToString(),
                      form.ButtonPickBeamZ.Text, form.ButtonPickGirder.Text})

        form.TextBoxB.Text = "0"
        Assert.Equal({"Error: Value must be between 1.000 and 3050.000."}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))
        form.TextBoxB.Text = "60"
        form.TextBoxHFromTop.Text = "1200"
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal({60.0, 4800.0}, {form.m_CollarB, form.m_CollarZ})
        Assert.Null(form.m_CollarHLevel)
    End Sub

    <Fact>
    Public Sub GirderReturnsItsBeamAndRefusesANarrowOne()
        Dim uiApp = Ui.OpenHouse()
        Dim corner = "BottomZ=3000;TopZ=6000;B=50;H=200;SlopeAngle=0.5;SBSAngle=0.8;Type=Common;OtherSBSH=200;OtherSBSSlopeAngle=0.5;OtherSBSAngle=0.8;" &
                     "_B_Start=0;_B_Left_Start=0;_B_Right_Start=0;_B_End=0;_B_Left_End=0;_B_Right_End=0;_Horizontal_Start_Cut_From_Top=0"
        Dim data = Ui.Data("RidgeZ=6000;WallDefined=False;WallWidth=0;WallZ=0;WallOrBeam=Wall;SourceGirderDefined=False;SourceGirderB=0;SourceGirderH=0;SourceGirderZ=0;" &
                           "SourceGirderOffset=0;SourceGirderIntersect=False;SourceGirderIntersectionLeft=False;GirderBeamZ=4500;TopCutBySlope=False;RotateBySlope=False;" &
                           "LeftEndConnected=True;RightEndConnected=True;RafterB=50;RafterH=200;RafterHCut=150;RafterSlopeAngle=0.6;" &
                           "CornerBeamLeft" & corner.Replace(";", ";CornerBeamLeft") & ";CornerBeamRight" & corner.Replace(";", ";CornerBeamRight"))
        data("LevelList") = MyLevel.LevelList(uiApp.ActiveUIDocument.Document)
        Dim form As New FormGirder(data) With {.beamTypes = Ui.BeamTypes(uiApp)}
        form.Show()
        Assert.Equal({"Girder", "1500", "(Ridge elevation: 6000)", "Left rafter", "Source girder beam not selected."},
                     {form.Text, form.TextBoxDistanceVertRidge.Text, form.LabelRidgeElevation.Text, form.GroupBoxLeftBeam.Text, form.LabelSourceGirderSelected.Text})

        form.TextBoxB.Text = "0"
        Assert.Equal({"Error: Value must be between 1.000 and 3050.000."}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))
        form.TextBoxB.Text = "80"
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal({80.0, 150.0}, {form.m_GirderBeamB, form.m_RafterHCut})
    End Sub

    <Fact>
    Public Sub RidgeReturnsItsBeamAndRefusesANarrowOne()
        Dim uiApp = Ui.OpenHouse()
        Dim hips = ""
        For Each corner In {"CLE", "CRE", "CLS", "CRS"}
            hips &= String.Format(";{0}_b=0;{0}_h=0;{0}_Slope=0;{0}_Angle_To_Ho=0;{0}_type=", corner)
        Next
        Dim data = Ui.Data("isTop=True;isTopExtension=False;isTopCut=False;isCentered=True;z_offset=0;Ch_Top=0;SourceRidgeDefined=False;SourceRidgeB=0;SourceRidgeH=0;" &
                           "SourceRidgeIsTop=False;SourceRidgeIsTopExtension=False;SourceRidgeIsTopCut=False;SourceRidgeIsCentered=False;SourceRidgeZOffset=0;h_Cut_Left=0;h_Cut_Right=0;" &
                           "b=100;h=200;b_Left=50;h_Left=200;b_Right=50;h_Right=200;Slope_Left=30;Slope_Right=30;Angle_TLS=0;Angle_TRS=0;Angle_TLE=0;Angle_TRE=0" & hips)
        Dim form As New FormRidge(data) With {.beamTypes = Ui.BeamTypes(uiApp)}
        form.Show()
        Assert.Equal({"Ridge", "Ridge horizontal positioning", "Source ridge beam not selected"}, {form.Text, form.GroupBoxRidgeHorizontalPosition.Text, form.LabelSourceRidgeSelected.Text})

        form.TextBoxB.Text = "0"
        Assert.Equal({"Error: Value must be between 1.000 and 3050.000."}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))
        form.TextBoxB.Text = "120"
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal({120.0, 0.0}, {form.m_b, form.m_h_Cut_Left})
        Assert.True(form.m_isTop)
    End Sub

End Class
