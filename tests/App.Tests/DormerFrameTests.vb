Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter.Forms
Imports Tallenex.Gui
Imports Tallenex.Revit.Libs

Public Class DormerFrameTests

    ''' <summary>
    ''' The dormer frame families' model, and the form's config: the form's own defaults for the
    ''' values it keeps, the given choices, and nothing picked yet.
    ''' </summary>
    Private Shared Function Open(config As Dictionary(Of String, Object)) As FormDormerFrame
        ' Each call builds its own application and document, so the tests share no model state.
        Dim uiApp As New UIApplication(New Autodesk.Revit.ApplicationServices.Application())
        Dim doc = uiApp.OpenAndActivateDocument("Dormer.xml").Document
        ' The dormer model must hold each family name exactly once; Single throws if one is
        ' missing or doubled.
        Dim family = Function(name As String) New FilteredElementCollector(doc).OfClass(GetType(Family)).Cast(Of Family)().Single(Function(f) f.Name = name)
        Dim form As New FormDormerFrame(True, config, MyLevel.LevelList2(doc), family("Dormer Front Double"), family("Dormer Side Mono"), family("Dormer Side Double"))
        ' Each name is both a config key and the suffix of the control that edits it.
        Dim kept = "FramePitchTopLeft FramePitchTopRight FrameOrientationByPickPitchTopLeft FrameOrientationByPickPitchBottomLeft FramePitchBottomLeft FramePitchBottomRight " &
                   "FramePositionManual FramePositionByPickBeam1 FramePositionByPickBeam2 FramePositionByPickBeamXFix FramePositionByPickBeamYFix FrameOffset FrameLength " &
                   "FrameHeight FrameGirderOffset OpeningTypeNone OpeningTypeWindow OpeningTypeDoor OpeningHeadHeight OpeningSillHeight OpeningDistFromStart OpeningWidth " &
                   "OpeningHeadHeightFix OpeningSillHeightFix OpeningDistFromStartFix OpeningWidthFix SetRidgeTop SetRidgeTopDist SetRidgeBottom SetRidgeBottomDist TopRafterB " &
                   "TopRafterH TopRidgeB TopRidgeCenterOffset FramingType ExtendStudsToRafters CutStudsForRafters MirrorRafterConnections VerticalStudSpacing FrameDepth " &
                   "VerticalStudWidth TopPlateWidth BottomPlateWidth BottomPlateQuantity JustGableStudsSide JustGableStudsCenter JustVerticalStudsSide JustVerticalStudsCenter " &
                   "JustJackStudsVertical JustJackStudsCenter RidgeStudExists KingStudWidth KingStudQuantity TrimmingStudWidth JackStudWidth LintelPlateWidth LintelPlateDepth " &
                   "LintelPlateQuantity LintelPlateConfiguration SillPlateWidth SillPlateQuantity OpeningAdvanced"
        ' For each key, the first TextBox, CheckBox or RadioButton with that suffix anywhere in
        ' the form is taken; First throws when none exists, so every kept key needs a control.
        Dim controls = kept.Split(" "c).Select(Function(key) {"TextBox", "CheckBox", "RadioButton"}.Select(Function(kind) form.Controls.Find(kind & key, True).FirstOrDefault()).First(Function(c) c IsNot Nothing)).ToList()
        ' The designer texts are read as the boxes show them once checked.
        controls.OfType(Of Tallenex.Gui.Forms.GuiTextBox)().ToList().ForEach(Sub(box) box.GuiCheck())
        ' The controls' values, read after the check above, go into the config under their keys,
        ' which gives the form's own defaults.
        GuiControlValues.GetControlValues(config, controls)
        ' Pick entries are added only where absent, so values a test set beforehand, such as a
        ' picked beam, survive; both beam picks otherwise start unpicked on Level 1.
        For Each pick In {"FramePickBeamPosition1", "FramePickBeamPosition2"}
            For Each pair In Ui.Data("BottomZ=0;GirderOffset=0;Info=;IsGirder=False;Length=0;LevelTitle=Level 1 (0);Picked=False;PickedNow=False;TopZ=0;TopZFix=0;Type=Beam;Width=0;Z=0")
                If Not config.ContainsKey(pick & pair.Key) Then config(pick & pair.Key) = pair.Value
            Next
        Next
        ' Each of the four pitch picks starts unpicked with a pitch of 0.7.
        For Each pitch In {"TopLeft", "TopRight", "BottomLeft", "BottomRight"}
            For Each pair In Ui.Data("Info=;Picked=False;PickedNow=False;Pitch=0.7")
                If Not config.ContainsKey("FramePickPitch" & pitch & pair.Key) Then config("FramePickPitch" & pitch & pair.Key) = pair.Value
            Next
        Next
        ' The ridge and opening picks likewise start unpicked, with zero values and empty info.
        For Each pair In Ui.Data("FramePickSetRidgeTopInfo=;FramePickSetRidgeTopPicked=False;FramePickSetRidgeTopPickedNow=False;FramePickSetRidgeTopRidgeB=0;FramePickSetRidgeTopRidgeCenterOffset=0;" &
                                 "FramePickSetRidgeTopSetRidgeDist=0;FramePickSetRidgeTopTopRafterB=0;FramePickSetRidgeTopTopRafterH=0;FramePickSetRidgeBottomInfo=;FramePickSetRidgeBottomPicked=False;" &
                                 "FramePickSetRidgeBottomPickedNow=False;FramePickSetRidgeBottomSetRidgeDist=0;OpeningPickElementBottomZ=0;OpeningPickElementDistFromStart=0;OpeningPickElementInfo=;" &
                                 "OpeningPickElementPicked=False;OpeningPickElementPickedNow=False;OpeningPickElementTopZ=0;OpeningPickElementType=Window;OpeningPickElementWidth=0")
            If Not config.ContainsKey(pair.Key) Then config(pair.Key) = pair.Value
        Next
        ' The form is shown only after the config is filled in; it is the same dictionary object
        ' that was handed to its constructor.
        form.Show()
        Return form
    End Function

    Private Shared Function Choices() As Dictionary(Of String, Object)
        ' Choices fixes the family, type, pick anchors, level and justification; Open adds
        ' everything else.
        Return Ui.Data("FrameFamily=Dormer Front Double;FrameType=Standard;FramePositionByPickBeamX=Start;FramePositionByPickBeamY=Center;FrameLevel=Level 1 (0);FrameJustification=Center")
    End Function

    <Fact>
    Public Sub DormerFrameLoadsItsTypeAndWantsAPickedBeamBeforeOK()
        Dim config = Choices()
        Dim form = Open(config)
        ' 152 is the frame depth as the designer text gives it.
        Assert.Equal({"Dormer Frame", "152", "Pick..."}, {form.Text, form.TextBoxFrameDepth.Text, form.ButtonFramePickBeamPosition1.Text})
        Assert.True(form.CheckBoxRidgeStudExists.Checked)

        ' OK without a picked position beam only shows the error.
        Assert.Equal({"Error: Pick beam for frame position."}, Ui.MessagesOf(Sub() form.ButtonOK.PerformClick()))
        form.ButtonFramePickPitchTopLeft.PerformClick()
        ' A pick button ends the dialog with Retry and leaves the pick's key in Pick for the
        ' caller.
        Assert.Equal(DialogResult.Retry, form.DialogResult)
        Assert.Equal("FramePickPitchTopLeft", form.Pick)
    End Sub

    <Fact>
    Public Sub DormerFrameReturnsTheTypeAndItsValuesOnceABeamIsPicked()
        Dim config = Choices()
        ' Marks position beam 1 as a wall just picked, 8 ft long; Open keeps these values because
        ' it only fills in missing keys.
        config("FramePickBeamPosition1Picked") = True
        config("FramePickBeamPosition1PickedNow") = True
        config("FramePickBeamPosition1Type") = "Wall"
        config("FramePickBeamPosition1Length") = 8.0
        Dim form = Open(config)
        ' With a wall picked, the pick button shows its type, and the Y anchor list starts with
        ' Interior.
        Assert.Equal({"Wall", "Interior"}, {form.ButtonFramePickBeamPosition1.Text, form.ComboBoxFramePositionByPickBeamY.Items(0).ToString()})

        ' A length by the picked wall with its width added falls back to no fix once it is typed in.
        form.CheckBoxFrameLengthByPickBeam1.Checked = True
        form.ComboBoxFrameLengthByPickBeamFix.SelectedIndex = 5
        form.CheckBoxFrameLengthManual.Checked = True
        Assert.Equal(0, form.ComboBoxFrameLengthByPickBeamFix.SelectedIndex)
        form.TextBoxVerticalStudSpacing.Text = "400"
        form.ButtonOK.PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        Assert.Equal("Dormer Front Double", form.SourceSymbol.FamilyName)
        ' OK writes lengths back in feet: 400 mm becomes 400 / 304.8, and the 152 mm depth
        ' likewise.
        Assert.Equal(400 / 304.8, CDbl(config("VerticalStudSpacing")), 9)
        Assert.Equal(152 / 304.8, CDbl(config("FrameDepth")), 9)
        ' OK clears the just-picked flag, so a later showing does not treat the beam as freshly
        ' picked.
        Assert.False(CBool(config("FramePickBeamPosition1PickedNow")))
    End Sub

End Class
