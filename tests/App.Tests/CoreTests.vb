Imports System.Globalization
Imports System.Threading
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.Rafter

Public Class CoreTests

    <Fact>
    Public Sub StartEndsAnUnknownActionFailedInTheEnglishNumberFormat()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Dim core As New Core With {.uiApp = Ui.OpenHouse(), .action = "NoSuchAction"}

        core.Start()

        Assert.Equal(Result.Failed, core.Result)
        Assert.Contains("NoSuchAction", core.message)
        ' Under de-DE a point is a group separator, so reading 1.5 here shows that Start has
        ' switched the thread to a culture with a decimal point.
        Assert.Equal(1.5, CDbl("1.5"))
    End Sub

End Class
