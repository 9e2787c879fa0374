Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI

Public Class TrussSystemConfigurationTests

    ''' <summary>
    ''' A grid type made in the dialog carries its settings and the sizes of its top chord.
    ''' </summary>
    <Fact>
    Public Sub CreatedGridTypeIsInTheSavedModel()
        Dim uiApp = Model.Open()
        ' Steps run in queued order, so the Answer below is matched only after this dialog step
        ' has been taken, and it presses OK on the next message box shown.
        Ui.When(Of DialogConfigTrussSystem)(
            Sub(d)
                d.ButtonCreate.PerformClick()
                d.ComboBoxSystemType.SelectedItem = "Standard"
                d.ComboBoxEndType.SelectedItem = "Hip End"
                d.CheckBoxHipGirderTrusses.Checked = False
                d.CheckBoxJackTruss.Checked = False
                d.ComboBoxTopChord.SelectedItem = "45x195"
                d.TextBoxSetBack.Text = "900"
                d.ButtonCreateModifyOK.PerformClick()
                d.OK_Button.PerformClick()
            End Sub)
        Ui.Answer("OK")
        Dim core As New Core With {.uiApp = uiApp, .action = "TrussSystemConfigB"}

        core.StartProtected()

        ' Done is true only if every queued step ran, and it rethrows any failure raised inside a
        ' step.
        Assert.True(Ui.Done())
        Assert.Equal(Result.Succeeded, core.Result)
        Dim doc = Model.Saved(uiApp)
        Assert.Contains("Standard-HE-HR-JR-45x195-900", Model.TypeNames(doc, "TST 3D Truss System"))
        Dim grid = New FilteredElementCollector(doc).OfClass(GetType(FamilySymbol)).First(Function(s) s.Name = "Standard-HE-HR-JR-45x195-900")
        Assert.Equal("Hip End", grid.LookupParameter("End Type").AsString())
        ' Revit stores lengths in feet, so 900 mm becomes 900 / 304.8 ≈ 2.9528 ft, compared to
        ' nine decimal places.
        Assert.Equal(900 / 304.8, grid.LookupParameter("Set Back").AsDouble(), 9)
        ' The chord height 195 is the second number of the chosen size "45x195", converted to feet
        ' in the same way.
        Assert.Equal(195 / 304.8, grid.LookupParameter("Top Chord h").AsDouble(), 9)
    End Sub

    ''' <summary>
    ''' A grid type that would repeat an existing one, or whose setback does not fit its end type,
    ''' is refused and nothing is made.
    ''' </summary>
    <Fact>
    Public Sub RepeatedOrWrongGridTypeIsRefused()
        Dim uiApp = Model.Open()
        Ui.When(Of DialogConfigTrussSystem)(
            Sub(d)
                d.ButtonCreate.PerformClick()
                ' Pressing OK with the defaults unchanged attempts a repeated type, and setback
                ' 100 then attempts one that does not fit its end type; the two queued OK answers
                ' dismiss those two refusals.
                d.ButtonCreateModifyOK.PerformClick()
                d.TextBoxSetBack.Text = "100"
                d.ButtonCreateModifyOK.PerformClick()
                d.ButtonCreateModifyCancel.PerformClick()
                d.OK_Button.PerformClick()
            End Sub)
        Ui.Answer("OK")
        Ui.Answer("OK")
        Dim core As New Core With {.uiApp = uiApp, .action = "TrussSystemConfigB"}

        core.StartProtected()

        Assert.True(Ui.Done())
        ' Two types are expected here, so no type was added by either attempt.
        Assert.Equal(2, Model.TypeNames(Model.Saved(uiApp), "TST 3D Truss System").Count)
    End Sub

End Class
