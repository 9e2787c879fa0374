/*
 * Lists the buttons of each floating menu, in order, for both values of the oak flag, and starts
 * the application to check its ribbon panel. Every comparison localizes keys through Model.Text
 * and reads button texts through Model.Texts, which disposes the menu afterwards.
 */
using System.Linq;
using Autodesk.Revit.ApplicationServices;
using Autodesk.Revit.UI;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.CLT.UI.ViewModels;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using Xunit;
using static GalvoLio.Revit.CLT.Tests.Model;

namespace GalvoLio.Revit.CLT.Tests;

/// <summary>
/// The buttons of the five floating menus, in their order, for the CLT product and for the OAK product.
/// </summary>
public class MenuTests
{
    /// <summary>
    /// Keys are split on single spaces, so a doubled space would yield an empty key that matches no
    /// button.
    /// </summary>
    private static void AssertButtons(IMovableMenuViewMainVM menu, string keys)
    {
        Assert.Equal(keys.Split(' ').Select(Text), Texts(menu));
    }

    [Fact]
    public void ElementsMenu()
    {
        var uiApp = Open();
        AssertButtons(new ElementsAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()),
            "SelectElements InsertElements AutoInsert UpdateElements ModifyElements DeleteElements DeleteSelected DeleteAll DeleteWoHost");
        uiApp = Open(oak: true);
        AssertButtons(new ElementsAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()),
            "NumberMembers SelectElements SelectWebsAndChords PostBeam PostBrace PostBase PostTop BeamPost BeamBeam BeamBrace BeamSplit TopChord BottomChord VerticalWeb DiagonalWeb Decor AnyElement AutoInsert UpdateElements ModifyElements DeleteElements DeleteSelected DeleteAll DeleteWoHost");
    }

    [Fact]
    public void FrameMenu()
    {
        var uiApp = Open();
        AssertButtons(new FrameAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()),
            "NumberTypes CreateFrame AddSecondaryFrame AddNailers AddFinish AddModifyElements EditElements ModifyFrame ModifyOpening UpdateFrame UpdateByLink DeleteFrame SplitUpdateRoof SplitParts ModifyParts UpdatePartParameters ResetParts");
        uiApp = Open(oak: true);
        // The tenth text (index 9) is checked on its own as "Frame by Lines" and left out of the
        // ordered comparison, since it is not among the keys listed below.
        var oak = Texts(new FrameAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()));
        Assert.Equal("Frame by Lines", oak[9]);
        Assert.Equal(
            "NumberTypes CreateFrame AddAdditionalPost AddAdditionalBeam AddTopCornerBraces AddBracesToAdjacentFrame AddCopiedMemeber CutMembersWithSolid MovePost ModifyAdditionalMember DeleteSelected RestoreMovedPosts RestoreDeletedMembers AddModifyMembers EditMembers ModifyFrame UpdateFrame UpdateByLink DeleteFrame SplitUpdateRoof"
                .Split(' ').Select(Text),
            oak.Where((x, i) => i != 9));
    }

    [Fact]
    public void TrussAndFinishingMenus()
    {
        // The truss and finishing view models take no UIApplication, so no document is opened for
        // them.
        AssertButtons(new TrussViewModel(new FramingSettingsPathsInjector()),
            "InsertTrussByModelLine CreateSectionViewFromModelLine CreateTrussTypeByModelLine ModifyTrussType ReplaceTrussFromDatabase ReplaceTrussFromModelLine TrimExtendTruss UpdateTruss CopyArrayAutoArrayTruss AutoCopyTwoTrusses");
        AssertButtons(new FinishingViewModel(new FramingSettingsPathsInjector()),
            "AddSecondaryFrame AddNailers AddFinish SplitParts ModifyParts UpdatePartParameters ResetParts");
    }

    [Fact]
    public void TheStartBuildsAPanelWithAButtonForEachMenuOfTheProduct()
    {
        // Both flag values run in one test. Open sets the sub-product setting before OnStartup,
        // and the assertions show that it sets the panel title and its buttons.
        foreach (var oak in new[] { false, true })
        {
            Open(oak);
            var application = new UIControlledApplication(new ControlledApplication());
            Assert.Equal(Result.Succeeded, new StartUp().OnStartup(application));
            var panel = application.GetRibbonPanels().Single();
            Assert.Equal(oak ? "OAK" : "CLT", panel.Title);
            // Only the last dot-separated segment of each button's class name is compared. The oak
            // run adds cTruss and cFinishing around cElementsMainView.
            Assert.Equal(oak ? "cCreateFrameMainView cTruss cElementsMainView cFinishing cDocumentMainView" : "cCreateFrameMainView cElementsMainView cDocumentMainView",
                string.Join(" ", panel.GetItems().Cast<PushButton>().Select(x => x.ClassName.Split('.').Last())));
        }
    }
}
