Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.TrussRT.Commands

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly attribute above turns off parallel runs for all test classes, so these tests run
''' one at a time.
''' </summary>
Public Class TrussDesignSettingsTests

    ''' <summary>
    ''' The settings of a type switched to modify mode are written to the type; the project keeps
    ''' the chosen default truss type and the truss end configurations.
    ''' </summary>
    <Fact>
    Public Sub EditedTypeSettingsAreInTheSavedModel()
        Dim uiApp = Model.Open()
        Ui.When(Of DialogTrussDesignSettings)(
            Sub(d)
                ' Before any edit, the dialog shows the jack type selected, with mark J1.
                Assert.Equal("TrussB_Jack: 45x145-45x145-45x95-45x95", d.CheckedListBoxFamilyType.SelectedItem)
                Assert.Equal("J1", d.TextBoxTypeMark.Text)
                ' Modify mode is switched on first, because only a type in that mode has its mark
                ' and BEV written back.
                d.CheckBoxModifyTruss.Checked = True
                d.TextBoxTypeMark.Text = "J3"
                d.TextBoxBEV.Text = "450"
                d.cbGenTrussTypes.SelectedValue = "45x195-45x145-45x95-45x95"
                Dim ends = d.UcConfigureTrussEndsAndOverhang1
                ' Two end configurations are edited in turn: index 3 gets a 600 mm framing length,
                ' then index 2 gets a 200 mm cut. Index 2, chosen last, is the one saved as
                ' selected.
                ends.ComboBoxBeam.SelectedIndex = 3
                ends.TextBoxFramingLength.GuiValue = 600 / 304.8
                ends.ComboBoxBeam.SelectedIndex = 2
                ends.TextBoxCut.GuiValue = 200 / 304.8
                d.ButtonOK.PerformClick()
            End Sub)

        Dim result = New TrussDesignSettings().Start(uiApp, Nothing, False)

        Assert.True(Ui.Done())
        Assert.Equal(Result.Succeeded, result)
        Dim doc = Model.Saved(uiApp)
        ' Element 33 is checked as the edited type: mark J3, and BEV 450 mm, which is 450 / 304.8
        ' ≈ 1.4764 ft.
        Dim jack = doc.GetElement(New ElementId(33))
        Assert.Equal("J3", jack.get_Parameter(BuiltInParameter.ALL_MODEL_TYPE_MARK).AsString())
        Assert.Equal(450 / 304.8, jack.LookupParameter("BEV").AsDouble(), 9)
        Assert.Equal(7, TrussEndsOverhangsProjectInfoPersistanse.Init(doc).GetConfiguration().Configuration.Count)
        Dim selected = TrussEndsOverhangsProjectInfoPersistanse.Init(doc).GetSelectedConfiguration()
        Assert.Equal(2, selected.EndType)
        Assert.Equal(200 / 304.8, selected.CSFTInput, 9)
        ' The selected configuration, index 2, keeps a front overhang of 0, because the 600 mm
        ' framing length went to index 3.
        Assert.Equal(0.0, selected.OFFrontVWOverhang, 9)
        Assert.Equal("45x195-45x145-45x95-45x95",
                     GalvoLio.Truss.AssemblyTT.Roof.Persistance.ProjectSpecificSettings.GetTrussInstanceInfo(doc.ProjectInformation, False, Nothing).DefaultType.ComposeName())
    End Sub

End Class
