Imports Autodesk.Revit.DB

''' <summary>
''' The truss, copy and grid dialogs the truss commands of the next issue open: each opens with
''' the values its caller gives and hands back what was set.
''' </summary>
Public Class TrussDialogsTests

    Private Shared ReadOnly Mm As Double = 1 / 304.8

    <Fact>
    Public Sub EndTypeFormsReturnTheChosenEnd()
        Dim uiApp = Model.Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim ends = Ui.Config("EndType", 0, "Cut", 0.5, "SetOverhang", False, "OverhangStart", 1.0, "OverhangEnd", 1.0,
                             "OFFrontVWOverhang", 0.5, "OverhangStart_Default", 1.0, "OverhangEnd_Default", 1.0)

        Ui.Show(New FormModifyTrussEndsAndOverhang("Common") With {.m_config = ends}, Sub(d)
                                                                                       d.ComboBoxBeam.SelectedIndex = 3
                                                                                       d.ButtonOK.PerformClick()
                                                                                   End Sub)
        Using t As New Transaction(doc, "Truss ends")
            t.Start()
            Ui.Show(New FormConfigureTrussEndsAndOverhang(doc), Sub(d)
                                                                    d.ComboBoxBeam.SelectedIndex = 2
                                                                    d.TextBoxCut.GuiValue = 200 * Mm
                                                                    d.ButtonOK.PerformClick()
                                                                End Sub)
            t.Commit()
        End Using

        Assert.Equal(4, ends("EndType"))
        Assert.Equal(5, ends("OFNumber"))
        Assert.Equal(False, ends("Cantilever"))
        Dim selected = TrussEndsOverhangsProjectInfoPersistanse.Init(Model.Saved(uiApp)).GetSelectedConfiguration()
        Assert.Equal(2, selected.EndType)
        Assert.Equal(200 * Mm, selected.CSFTInput, 9)
    End Sub

    <Fact>
    Public Sub CopyFormsReturnTheActionChosen()
        Dim copy = Ui.Config("ActionMove", True, "ActionCopy", False, "ActionArray", False, "ActionAutoArray", False, "DirectionLeft", True,
                             "DirectionRight", False, "Spacing", 2.0, "Amount", 1.0, "IncrementNumber", True, "UpdateFromRoof", False,
                             "CheckEndCuts", False, "Lengthen", True, "Shorten", False, "_ActionAutoArray_Enabled", False,
                             "_UpdateFromRoof_Enabled", True, "_CheckEndCuts_Enabled", True, "_Length", 20.0, "_MinLength", 5.0, "_CutEndAngle", 0.5)
        Dim autoCopy = Ui.Config("Spacing", 2.0, "LessSpacingMiddle", True, "LessSpacingBothSides", False, "LessSpacingOneSide", False)
        Dim frame = Ui.Config("Spacing", 2.0, "Offset", 0.0, "JustificationBeginning", True, "JustificationCenter", False, "Number", 1.0, "BeamType", "50x150")

        Ui.Show(New FormCopyTruss(copy), Sub(d)
                                             d.RadioButtonActionArray.PerformClick()
                                             d.TextBoxAmount.Text = "3"
                                             d.ButtonOK.PerformClick()
                                         End Sub)
        Dim autoCopyResult = Ui.Show(New FormAutoCopyTrusses(autoCopy), Sub(d)
                                                                            d.RadioButtonLessSpacingOneSide.PerformClick()
                                                                            d.ButtonPickTruss.PerformClick()
                                                                        End Sub)
        Ui.Show(New Forms.FormFrameTwoBeams(frame, New List(Of String) From {"50x150", "75x200"}), Sub(d)
                                                                                                       d.ComboBoxBeamType.SelectedItem = "75x200"
                                                                                                       d.ButtonOK.PerformClick()
                                                                                                   End Sub)

        Assert.Equal(True, copy("ActionArray"))
        Assert.Equal(3.0, CDbl(copy("Amount")))
        Assert.Equal(DialogResult.Retry, autoCopyResult)
        Assert.Equal("75x200", frame("BeamType"))
    End Sub

    <Fact>
    Public Sub GridDialogsReturnTheirValues()
        Dim hip = Ui.Config("CornerRafterOffset", "600", "PreDefinedFirstSideJackNOT", True, "PreDefinedFirstSideJack", False, "JackOffsetCalculated", "600",
                            "JackOffsetDefinable", "600", "EndJackTrussNumber", "3", "SideJackTrussNumber", "3", "SideJacksConnectTo", "1", "CornerRafters", True)
        Dim system = Ui.Config("HipGirderTrusses", False, "JackTrusses", True, "group", "California", "RafterSupport", False, "ButtCut", "0",
                               "TrussGirderPly", "2", "TrussSecondGirderPly", "1", "ValleyPlacementTopDown", False, "BottomChordOfValley", False,
                               "SheetingThickness", "20", "EndType", "Hip End")

        Ui.Show(New DialogConfigGridHip(False, True, hip, "Hip End", False, False), Sub(d)
                                                                                        d.TextBoxSideJackTrussNumber.Text = "5"
                                                                                        d.OK_Button.PerformClick()
                                                                                    End Sub)
        Ui.Show(New DialogModifyTrussSystem(New List(Of String) From {"California", "Standard"}, system), Sub(d)
                                                                                                             d.ComboBoxSystemType.SelectedItem = "Standard"
                                                                                                             d.TextBoxSheetingThickness.Text = "25"
                                                                                                             d.OK_Button.PerformClick()
                                                                                                         End Sub)

        Assert.Equal("5", hip("SideJackTrussNumber"))
        Assert.Equal("Standard", system("group"))
        Assert.Equal("25", system("SheetingThickness"))
    End Sub

    <Fact>
    Public Sub GenerateTrussesReturnsTheGroupsAndTypes()
        Dim uiApp = Model.Open()
        Dim groups = {"Common", "HipEnd", "Jack", "HipGirder", "Gable", "Valley", "HipFrame", "JackRafter", "HipGirderRafter"}
        Dim config = Ui.Config("TrussSystemName", "California-HE-HG-JT-45x145-1200", "TopChordB", 45 * Mm, "TopChordH", 145 * Mm, "SetBack", 1200 * Mm,
                               "Span", 20.0, "CopingDistance", 100 * Mm, "Cantilever", False, "NoPitch", False, "GenerateJacksOnLeft", True,
                               "GenerateJacksOnRight", True, "UpdateFromRoof", True, "UpdateConnections", True, "CopeTrusses", False,
                               "CutTrussElements", False, "LengthenTrusses", False)
        Dim types As New Dictionary(Of String, List(Of String))
        For Each group In groups
            config("Generate" & group) = False
            config("TrussType" & group) = ""
            types(group) = New List(Of String) From {"45x145-45x145-45x95-45x95", "45x195-45x145-45x95-45x95"}
        Next

        Ui.Show(New DialogGenerateTrusses(config, types, New List(Of String) From {"Common", "Jack"}, New List(Of String), uiApp, True, False, "B"),
                Sub(d)
                    d.CheckBoxGenerateCommon.Checked = True
                    d.ComboBoxTTCommon.SelectedItem = "45x195-45x145-45x95-45x95"
                    d.TextBoxCopingDistance.Text = "150"
                    d.ButtonOK.PerformClick()
                End Sub)

        Assert.Equal(True, config("GenerateCommon"))
        Assert.Equal("45x195-45x145-45x95-45x95", config("TrussTypeCommon"))
        Assert.Equal(150 * Mm, CDbl(config("CopingDistance")), 9)
    End Sub

    ''' <summary>
    ''' The new type and the modifications come back on OK; a pitch out of range keeps the dialog
    ''' open.
    ''' </summary>
    <Fact>
    Public Sub ChangeTrussTypeReturnsTheNewTypeAndChecksThePitch()
        Dim doc = Model.Open().ActiveUIDocument.Document
        Dim common = doc.GetElement(New ElementId(30))
        Dim types As New Dictionary(Of String, ElementType) From {
            {"TrussB_Common: 45x145-45x145-45x95-45x95", CType(common, ElementType)},
            {"TrussB_Common: 45x195-45x145-45x95-45x95", CType(doc.GetElement(New ElementId(31)), ElementType)}}
        Dim config = Ui.Config("ActionNone", True, "ActionMove", False, "ActionCopy", False, "ActionArray", False, "ActionAutoArray", False,
                               "MoveCopyDistance", "0", "ArrayNumber", "1", "IncrementNumber", False, "Pitch", "30", "PitchBottom", "",
                               "HeelHeight", "200", "ButtCut", "0", "SetOverhang", False, "OverhangStart", "500", "OverhangEnd", "500",
                               "Cantilever", False, "HeelCantilever", "", "FlatStart", "", "FlatEnd", "")
        Dim dialog As New DialogChangeTrussType(CType(common, ElementType), types, config, Ui.Config("enabled", False))

        Dim result = Ui.Show(dialog, Sub(d)
                                         d.ComboBoxTrussType.SelectedItem = "TrussB_Common: 45x195-45x145-45x95-45x95"
                                         d.TextBoxPitch.Text = "95"
                                         d.OK_Button.PerformClick()
                                         Assert.True(d.Visible)
                                         d.TextBoxPitch.Text = "35"
                                         d.OK_Button.PerformClick()
                                     End Sub)

        Assert.Equal(DialogResult.OK, result)
        Assert.Equal(31, dialog.m_TrussType.Id.IntegerValue)
        Assert.Equal("35", config("Pitch"))
    End Sub

    <Fact>
    Public Sub PickRoofLinesAsksForTheMissingLine()
        Dim uiApp = Model.Open()
        Dim doc = uiApp.ActiveUIDocument.Document
        Dim line = Function(id As Integer) CType(doc.GetElement(New ElementId(id)), ModelLine)
        Dim dialog As New DialogPickRoofLines(True, False, uiApp.Application, CType(doc.GetElement(New ElementId(50)), FootPrintRoof),
                                              line(51), line(52), line(53), Nothing, False, False, False, False)

        Dim result = Ui.Show(dialog, Sub(d)
                                         Assert.Equal("Line length: 9144", d.LabelLineEndLength.Text)
                                         Assert.Equal("Slope angle: 30.00°", d.LabelLineEndSlopeAngle1.Text)
                                         Assert.Equal("Overhang: 500", d.LabelLineEndOverhang.Text)
                                         Assert.Equal("Thickness: 250", d.LabelRoofThickness.Text)
                                         d.ButtonPickLineValley.PerformClick()
                                     End Sub)

        Assert.Equal(DialogResult.Yes, result)
        Assert.Equal("Pick", dialog.action)
        Assert.Equal("LineValley", dialog.what)
    End Sub

    ''' <summary>
    ''' A new grid takes the locked values from its roof and its heel from the roof's offset.
    ''' </summary>
    <Fact>
    Public Sub ConfigGridTakesTheLockedValuesFromTheRoof()
        Dim doc = Model.Open().ActiveUIDocument.Document
        Dim gridTypes = New FilteredElementCollector(doc).OfClass(GetType(FamilySymbol)).Cast(Of FamilySymbol)() _
            .Where(Function(s) s.FamilyName = "TST 3D Truss System").ToDictionary(Function(s) s.Name)
        Dim config = Ui.Config("RoofTopFaces", False, "Width", "9000", "SidePitch", "25", "EndPitch", "0", "SideOverhang", "500", "EndOverhang", "500",
                               "ValleyOverhang", "0", "Offset", "0", "Spacing", "600", "HeelHeight", "300", "LeftLineLength", "0", "RightLineLength", "0",
                               "FormLeftRidge", False, "LeftRidge", "0", "FormRightRidge", False, "RightRidge", "0", "ValleyPitch", "0",
                               "TrussGirderPly", "1", "TrussSecondGirder", False, "TrussSecondGirderPly", "1", "SetBackAutoSearchLeft", False,
                               "SetBackAutoSearchRight", False, "ActualSetBack", "0", "MainRoof", True, "ValleyPlacementTopDown", False,
                               "ValleyHalfSpacing", False, "BottomChordOfValley", False, "SheetingThickness", "20", "Bottom", False, "Attached_Roof", True)
        For Each name In {"RoofWidth", "SidePitch", "EndPitch", "ValleyPitch", "SideOverhang", "EndOverhang", "ValleyOverhang", "Offset",
                          "LeftLineLength", "RightLineLength", "LeftRidge", "RightRidge"}
            config("Locked_" & name) = name = "SidePitch"
            config("Roof_" & name) = If(name = "SidePitch", "30", "0")
        Next
        config("Locked_HeelHeight") = False
        Dim dialog As New DialogConfigGrid(gridTypes, config, gridTypes("Standard-GE-HR-JR-45x145-0"), False, "B", False, False,
                                           CType(doc.GetElement(New ElementId(50)), RoofBase))

        Dim result = Ui.Show(dialog, Sub(d)
                                         Assert.Equal("30.000", d.TextBoxSidePitch.Text)
                                         d.TextBoxSpacing.Text = "400"
                                         d.OK_Button.PerformClick()
                                     End Sub)

        Assert.Equal(DialogResult.OK, result)
        Assert.Equal("30.000", config("SidePitch"))
        Assert.Equal("400", config("Spacing"))
        Assert.Equal("300", config("HeelHeight"))
        Assert.Equal("Standard-GE-HR-JR-45x145-0", dialog.m_GridType.Name)
    End Sub

    Private Shared Function ModifyTruss(config As Dictionary(Of String, Object)) As FormModifyTruss
        Dim params = Ui.Config("TCH h", 145 * Mm, "Truss b", 45 * Mm, "BCH h", 145 * Mm, "Panels", 4)
        Return New FormModifyTruss(config, "", "TrussB_Common", "Common",
                                   New Dictionary(Of String, Dictionary(Of String, Object)) From {{"TrussB_Common", params}},
                                   New List(Of String) From {"trussb_common"}, New Dictionary(Of String, Integer) From {{"Fink", 1}, {"Queen", 2}},
                                   New Dictionary(Of String, Integer) From {{"Fink", 1}}, New List(Of String))
    End Function

    ''' <summary>
    ''' The truss editor returns its values on OK, asks for the roof on "Update from roof", and
    ''' keeps itself open when a new family would overwrite one of the project's.
    ''' </summary>
    <Fact>
    Public Sub ModifyTrussReturnsItsValuesOrAsksForTheRoof()
        Dim config = Ui.Config("TrussType", "TrussB_Common", "ChangeType", True, "NewFamily", False, "PitchLeft", 0.5, "PitchRight", 0.5,
                               "HeelHeight", 300 * Mm, "Spacing", 600 * Mm, "SetBack", 0.0, "Number", 1.0, "Length", 20.0,
                               "OverhangStart_Default", 500 * Mm, "OverhangEnd_Default", 500 * Mm, "CutStart", False, "CutStartAngle", 0.0,
                               "CutEnd", False, "CutEndAngle", 0.0)
        Dim form = ModifyTruss(config)

        Dim ok = Ui.Show(form, Sub(d)
                                   d.TextBoxSpacing.GuiValue = 400 * Mm
                                   d.RadioButtonNewFamily.PerformClick()
                                   d.ButtonOK.PerformClick()
                                   Assert.True(d.Visible)
                                   d.RadioButtonChangeType.PerformClick()
                                   d.ButtonOK.PerformClick()
                               End Sub, "Cancel")
        Dim retry = Ui.Show(ModifyTruss(config), Sub(d) d.ButtonUpdateTrussFromRoof.PerformClick())

        Assert.Equal(DialogResult.OK, ok)
        Assert.Equal(FormModifyTruss.ExitCodes.Close, form.ExitCode)
        Assert.Equal(400 * Mm, CDbl(config("Spacing")), 9)
        Assert.Equal(DialogResult.Retry, retry)
    End Sub

End Class
