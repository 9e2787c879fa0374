/*
 * Drives the elements menu's view model on the sample opened with oak: true, clicking connection
 * and delete buttons. Results are checked by counting family instances by their type name. Members
 * come either from a queued pick answer or from the current selection. Each click uses a new menu
 * because Model.Click disposes the one it was given.
 */
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.CLT.UI.ViewModels;
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;
using static GalvoLio.Revit.CLT.Tests.Model;

namespace GalvoLio.Revit.CLT.Tests;

/// <summary>
/// The tools of the Elements menu: SmartDetails' details of the connections.
/// </summary>
public class ElementsMenuTests
{
    /// <summary>
    /// Collects every family instance whose symbol name is exactly type; all the counts below rest
    /// on this exact-name match.
    /// </summary>
    private static FamilyInstance[] Details(Autodesk.Revit.UI.UIApplication uiApp, string type) =>
        new FilteredElementCollector(uiApp.Doc()).OfClass(typeof(FamilyInstance)).Cast<FamilyInstance>().Where(x => x.Symbol.Name == type).ToArray();

    [Fact]
    public void AConnectionButtonInsertsItsConfigurationsDetailsAtTheEndsOfThePickedMembers()
    {
        var uiApp = Open(oak: true);
        // The selection is cleared, so the members come from the pick answer "50,51". Four details
        // are expected, at x 0 and 20 on y 15 and y 10, all at height 9.84.
        uiApp.Select();
        uiApp.Pick("50,51");
        uiApp.Click(new ElementsAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "PostBeam");
        var details = Details(uiApp, "Post - Beam");
        Assert.Equal(new[] { new XYZ(0, 15, 9.84), new XYZ(20, 15, 9.84), new XYZ(0, 10, 9.84), new XYZ(20, 10, 9.84) }.Select(x => x.ToString()),
            details.Select(x => ((LocationPoint)x.Location).Point.ToString()));
        Assert.Equal("SmartConnections", ConfigAppDomain.GetValue("ApplicationData_SubProductG25CLT", ""));
    }

    [Fact]
    public void TheDeleteButtonsDeleteTheSelectedDetailsThoseWithoutHostAndAll()
    {
        var uiApp = Open(oak: true);
        // Three selected members give six details. Deleting one selected detail leaves five.
        // Deleting member 51 and running DeleteWoHost leaves three, and DeleteAll removes the
        // rest.
        uiApp.Select(50, 51, 31);
        uiApp.Click(new ElementsAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "PostBeam");
        var details = Details(uiApp, "Post - Beam");
        Assert.Equal(6, details.Length);

        uiApp.Select(details[0].Id.Value);
        uiApp.Click(new ElementsAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "DeleteSelected");
        Assert.Equal(5, Details(uiApp, "Post - Beam").Length);

        using (var transaction = new Transaction(uiApp.Doc(), "Delete a member"))
        {
            transaction.Start();
            uiApp.Doc().Delete(new ElementId(51));
            transaction.Commit();
        }
        uiApp.Click(new ElementsAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "DeleteWoHost");
        Assert.Equal(3, Details(uiApp, "Post - Beam").Length);

        uiApp.Click(new ElementsAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "DeleteAll");
        Assert.Empty(Details(uiApp, "Post - Beam"));
    }
}
