Imports System.Globalization
Imports System.Threading
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter
Imports Tallenex.Mui

Public Class CoreTests

    <Fact>
    Public Sub StartEndsAnUnknownActionFailedInTheEnglishNumberFormat()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Dim core As New Core With {.uiApp = Ui.OpenHouse(), .action = "NoSuchAction"}

        core.Start()

        Assert.Equal(Result.Failed, core.Result)
        Assert.Contains("NoSuchAction", core.message)
        Assert.Equal(1.5, CDbl("1.5"))
    End Sub

    <Fact>
    Public Sub LocalizationReadsTheCallersTexts()
        Assert.Equal("Hello", Localization.GetString("labelHello"))
        Assert.Equal("3 beams", Localization.GetString("msgBeams", "3"))
        Assert.Equal("Default", Localization.GetString("noSuchText", "Default"))
        Assert.Equal("noSuchText", Localization.GetString("noSuchText"))
        Assert.Equal("Hello", Localization.GetString(GetType(CoreTests).Assembly, "labelHello", ""))
        Dim form As New TextsForm With {.Name = "noSuchText", .Text = "Title"}
        form.Controls.Add(New Label With {.Name = "labelHello", .Text = "label"})
        Localization.SetControlsText(form)
        Assert.Equal({"Title", "Hello"}, {form.Text, form.Controls(0).Text})
    End Sub

    <Fact>
    Public Sub MuiReadsTheProductSets()
        Assert.Equal("About", Mui.GetMuiText("CommandAbout_DisplayName"))
        Assert.Equal("Collar beams", Mui.GetMuiText("FormCollar", Nothing, "&Forms"))
        Assert.Equal("Select value.", Mui.GetMuiText("MyGui_Error_ComboBoxSelectValue", Nothing, "GalvoLio.Revit.Rafter.Libs"))
        Assert.Equal("Value must be between 1 and 2.", Mui.GetMuiTextFormatted("MyGui_Error_CheckNumberLimits", New Object() {1, 2}, Nothing, "Ac.Mui"))
        Assert.Equal("$NoSuchText", Mui.GetMuiText("NoSuchText"))
    End Sub

    Private Class TextsForm
        Inherits Form
    End Class

End Class
