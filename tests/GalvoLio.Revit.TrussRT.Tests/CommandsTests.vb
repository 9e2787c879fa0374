Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.Revit.TrussRT.Commands

''' <summary>
''' Both tests run commands against the model from Model.Open and look only at the Result each
''' returns and the message it leaves.
''' </summary>
Public Class CommandsTests

    <Fact>
    Public Sub LicenceCheckRefusesEveryCommand()
        Dim uiApp = Model.Open()
        ' Every command here is built fresh and run once on the same model, so each one must
        ' refuse on its own.
        Dim commands As IExternalCommand() = {New TrussDatabaseManager(), New TrussDesignSettings(), New TrussSystemConfiguration(),
            New UpdateGridFromRoofB(), New UpdateMultiPanelTruss(), New UpdateTrussConnections(), New SortTrusses(),
            New CopyTruss(), New AutoCopyOnlyTwoTruss(), New ReplaceTrussWithTrussTypeFromProject(), New ReplaceTrussWithTrussTypeFromOtherTrussType(),
            New TrimExtendTruss(), New FrameTwoBeams(), New FrameTwoBeamsBySize(),
            New InsertTruss(), New ModifyGridB(), New ModifyTrussSystem(), New LoadFamilies(), New LoadFloorFamilies(),
            New ModifyTrussReplaceWithNew(), New CreateTrussFromProfile(), New TrussProfileEditor()}
        For Each cmd In commands
            ' The message is reset for each command, so text left by an earlier one cannot satisfy
            ' the Contains check of the next.
            Dim message = ""

            Dim result = cmd.Execute(New ExternalCommandData(uiApp), message, New ElementSet())

            Assert.Equal(Result.Failed, result)
            ' Contains is case-sensitive, so the message must hold the lower-case word "licence"
            ' spelled this way.
            Assert.Contains("licence", message)
        Next
    End Sub

    ''' <summary>
    ''' An action Core does not hold ends Failed with a message, and the trace shows it until it is
    ''' cleared.
    ''' </summary>
    <Fact>
    Public Sub TraceShowsTheCommandsRunUntilCleared()
        Dim uiApp = Model.Open()
        Dim data As New ExternalCommandData(uiApp)
        Dim shown = ""
        ' Single throws unless the form holds exactly one TextBox, so a trace window with any
        ' other layout fails here.
        Dim readTrace = Sub(f As Form)
                            shown = Ui.All(f).OfType(Of TextBox)().Single().Text
                            f.Close()
                        End Sub
        ' Two handlers are registered because the trace is shown twice, at 151 and 154, and each
        ' showing stores its text in shown.
        Ui.When(Of Form)(readTrace)
        Ui.When(Of Form)(readTrace)

        ' Clearing first means the trace read at 151 holds only what StartProtected adds below.
        Assert.Equal(Result.Succeeded, New Debug_MyTraceClear().Execute(data, "", New ElementSet()))
        Dim core As New Core With {.uiApp = uiApp, .action = "NoSuchAction"}
        core.StartProtected()
        Assert.Equal(Result.Succeeded, New _Debug_ShowMyTrace().Execute(data, "", New ElementSet()))
        ' The text is copied here because the second showing at 154 overwrites shown.
        Dim trace = shown
        Call New Debug_MyTraceClear().Execute(data, "", New ElementSet())
        Call New _Debug_ShowMyTrace().Execute(data, "", New ElementSet())

        Assert.True(Ui.Done())
        Assert.Equal(Result.Failed, core.Result)
        Assert.Equal("The command 'NoSuchAction' is not available.", core.message)
        Assert.Contains("NoSuchAction: Failed", trace)
        Assert.Equal("", shown)
    End Sub

End Class
