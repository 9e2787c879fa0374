/*
 * Runs two truss tools on the sample opened with oak: true: creating a section from a picked model
 * line, and selecting a truss's members.
 */
using System;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.CLT.UI.ViewModels;
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;
using static GalvoLio.Revit.CLT.Tests.Model;

namespace GalvoLio.Revit.CLT.Tests;

/// <summary>
/// The TrussRT tools of the OAK menus, on the sample's truss (its chords and webs are its subcomponents) and framing.
/// </summary>
public class TrussToolsTests
{
    [Fact]
    public void CreateSectionViewMakesASectionAlongThePickedModelLine()
    {
        var uiApp = Open(oak: true);
        // The pick answer "60" is the model line. The section must be the only ViewSection in the
        // document, named "Section 1", placed at (0,10,9.84) and looking along −X.
        uiApp.Pick("60");
        uiApp.Click(new TrussViewModel(new FramingSettingsPathsInjector()), "CreateSectionViewFromModelLine");
        var section = new FilteredElementCollector(uiApp.Doc()).OfClass(typeof(ViewSection)).Cast<ViewSection>().Single();
        Assert.Equal("Section 1", section.Name);
        Assert.Equal(new XYZ(0, 10, 9.84).ToString(), section.Origin.ToString());
        Assert.Equal(new XYZ(-1, 0, 0).ToString(), section.ViewDirection.ToString());
        Assert.Equal("TrussRT", ConfigAppDomain.GetValue("ApplicationData_SubProductG25CLT", ""));
    }

    [Fact]
    public void SelectWebsAndChordsSelectsTheMembersOfTheSelectedTrusses()
    {
        var uiApp = Open(oak: true);
        uiApp.Select(42);
        // Selecting truss 42 replaces the selection with its members 43 to 46, which are sorted
        // before the comparison.
        uiApp.Click(new ElementsAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "SelectWebsAndChords");
        Assert.Equal(new long[] { 43, 44, 45, 46 }, uiApp.ActiveUIDocument.Selection.GetElementIds().Select(x => x.Value).OrderBy(x => x));
    }
}
