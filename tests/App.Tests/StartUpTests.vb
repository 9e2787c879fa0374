Imports System.Reflection
Imports Autodesk.Revit.ApplicationServices
Imports Autodesk.Revit.DB
Imports Autodesk.Revit.UI
Imports GalvoLio.CommonControls.About
Imports GalvoLio.Revit.Rafter
Imports GalvoLio.Revit.Rafter.Applications
Imports GalvoLio.Revit.Rafter.Commands
Imports GalvoLio.Revit.Rafter.Forms
Imports GalvoLio.Revit.Rafter.Menu

Public Class StartUpTests

    <Fact>
    Public Sub StartIsRefusedByThePackageCheckAndBuildsNoRibbon()
        ' A bare controlled application with nothing else set up; OnStartup returns Failed on it
        ' and no ribbon tab exists afterward.
        Dim application As New UIControlledApplication(New ControlledApplication())

        Assert.Equal(Result.Failed, New StartUp().OnStartup(application))
        Assert.Empty(application.RibbonTabs)
    End Sub

    <Fact>
    Public Sub CreateMenuBuildsAButtonForEveryCommand()
        Dim application As New UIControlledApplication(New ControlledApplication())

        ' The menu is built directly, without going through OnStartup and its refusal.
        CreateMenu.Create(application)

        Dim pulldown = application.GetRibbonPanels().Single(Function(p) p.Name = "Rafter").GetItems().OfType(Of PulldownButton)().Single()
        ' Every type in the assembly that implements IExternalCommand must match a pulldown item
        ' by full class name. Sorting both sides makes the comparison ignore order while still
        ' catching missing, extra or duplicated buttons.
        Dim commands = GetType(Core).Assembly.GetTypes().Where(Function(t) GetType(IExternalCommand).IsAssignableFrom(t)).Select(Function(t) t.FullName)
        Assert.Equal(commands.OrderBy(Function(c) c), pulldown.GetItems().Select(Function(b) b.ClassName).OrderBy(Function(c) c))
        Dim about = pulldown.GetItems().Single(Function(b) b.ClassName = GetType(About).FullName)
        Assert.Equal("About", about.ItemText)
        Assert.NotNull(about.Image)
    End Sub

    <Fact>
    Public Sub AboutShowsThePackageAndItsDescription()
        Dim texts As String() = Nothing
        ' The texts are read while the About form is open, before its OK button closes it.
        Ui.Answer(Of FormAbout)(Sub(form)
                                    texts = {form.Text, form.LabelVersion.Text, form.LabelComponent.Text, form.LabelDescription.Text}
                                    form.ButtonOK.PerformClick()
                                End Sub,
                                Sub() Assert.Equal(Result.Succeeded, New About().Execute(New ExternalCommandData(Ui.OpenHouse()), "", New ElementSet())))

        Assert.Equal("About Rafter", texts(0))
        Assert.Equal("Version 1.0.0 (en)", texts(1))
        Assert.Equal("GalvoLio.Revit.Rafter", texts(2))
        Assert.StartsWith("Rafter creates and edits the timber roof framing", texts(3))
    End Sub

    <Fact>
    Public Sub HelpF1AndUpdateOpenTheirLinks()
        Dim form As New FormTrimmerHelpRotation()
        form.Show()

        ' Three ways of opening links: the help command, F1 on a help form (OnHelpRequested is
        ' protected, so it is invoked by reflection with an empty point), and the update command.
        Dim links = Ui.LinksOpenedBy(Sub()
                                         Call New EHelpWeb().Execute(New ExternalCommandData(Ui.OpenHouse()), "", New ElementSet())
                                         GetType(Control).GetMethod("OnHelpRequested", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {New HelpEventArgs(Point.Empty)})
                                         Call New cUpdate().Execute(New ExternalCommandData(Ui.OpenHouse()), "", New ElementSet())
                                     End Sub)
        form.Close()

        ' Sorting removes dependence on the order the links were opened; the help command and F1
        ' yield the same link.
        links.Sort()
        Assert.Equal({"http://help.example/products/bim-solutions/wood-framing-rafter/e-help/",
                      "http://help.example/products/bim-solutions/wood-framing-rafter/e-help/",
                      "http://updates.example/Rafter-download-page/"}, links)
    End Sub

End Class
