/*
 * Checks the frame and finishing menus' tools on the default sample: licence refusal, deleting and
 * resetting frames, and how FramingToolCommandExecutor hands hosts to framing tools. Several
 * assertions read process-wide values that the clicked tools leave behind:
 * GLOBAL_STATE.FRAME_HOST_TYPE, FrameAsyncMainViewVM.Disposed and ConfigAppDomain settings. Each
 * of these is checked right after the click that sets it.
 */
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Revit.CLT.Commands;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.CLT.UI.ViewModels;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;
using static GalvoLio.Revit.CLT.Tests.Model;

namespace GalvoLio.Revit.CLT.Tests;

/// <summary>
/// The framing tools of the Frame and Finishing menus: the CLT's own, and how the framing products' tools are handed
/// the hosts of their kind.
/// </summary>
public class FrameToolsTests
{
    [Fact]
    public void TheMenusAreRefusedWithoutTheCltLicence()
    {
        var uiApp = Open();
        var message = "";
        // Executing the command directly, outside a menu, fails with the licence message and still
        // leaves the frame menu's view model disposed.
        Assert.Equal(Result.Failed, new cCreateFrameMainView().Execute(new ExternalCommandData(uiApp), ref message, new ElementSet()));
        Assert.Equal("No valid licence for CLT was found.", message);
        Assert.True(FrameAsyncMainViewVM.Disposed);

        uiApp.Select(10);
        // Start with a null second argument also fails here, and element 30, which the next test's
        // DeleteFrame removes, stays in place.
        Assert.Equal(Result.Failed, cDeleteFrame.Start(uiApp, null));
        Assert.NotNull(uiApp.Get(30));
    }

    [Fact]
    public void DeleteFrameDeletesTheMembersOfTheSelectedHostsAndOfTheSelectedMembersHosts()
    {
        var uiApp = Open();
        uiApp.Select(10);
        // Selecting host 10 removes 30 and 32 but keeps 33 and 50. The static-folder setting is
        // then expected to be CLT.
        uiApp.Click(new FrameAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "DeleteFrame");
        Assert.Null(uiApp.Get(30));
        Assert.Null(uiApp.Get(32));
        Assert.NotNull(uiApp.Get(33));
        Assert.NotNull(uiApp.Get(50));
        Assert.Equal(@"CLT", ConfigAppDomain.GetValue("ApplicationData_SubProductG25StaticFolder", ""));

        // A fresh document undoes the deletions. Selecting member 33 deletes 33 but not 30, so the
        // two belong to different hosts.
        uiApp = Open();
        uiApp.Select(33);
        uiApp.Click(new FrameAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "DeleteFrame");
        Assert.Null(uiApp.Get(33));
        Assert.NotNull(uiApp.Get(30));

        uiApp.Select(50);
        // With 50 selected and false as the third argument, Start returns Cancelled rather than
        // Failed.
        Assert.Equal(Result.Cancelled, cDeleteFrame.Start(uiApp, null, false));
    }

    [Fact]
    public void ResetPartsUndoesTheDivisionOfTheHostsPartsAndLeavesTheFrameMenuClosed()
    {
        var uiApp = Open();
        uiApp.Select(11);
        // FinishingViewModel takes no UIApplication, yet its ResetParts click acts on the open
        // document: 12 remains while 13 and 14 are removed.
        uiApp.Click(new FinishingViewModel(new FramingSettingsPathsInjector()), "ResetParts");
        Assert.NotNull(uiApp.Get(12));
        Assert.Null(uiApp.Get(13));
        Assert.Null(uiApp.Get(14));
        Assert.True(FrameAsyncMainViewVM.Disposed);
    }

    [Fact]
    public void ModifyFrameTellsTheToolTheKindOfTheMembersHost()
    {
        var uiApp = Open();
        uiApp.Select(33);
        uiApp.Click(new FrameAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "ModifyFrame");
        // Member 33 selected gives Roof. With an empty selection, the pick answer "31" is used
        // instead and gives Wall.
        Assert.Equal(FrameHostType.Roof, GLOBAL_STATE.FRAME_HOST_TYPE);

        uiApp.Select();
        uiApp.Pick("31");
        uiApp.Click(new FrameAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "ModifyFrame");
        Assert.Equal(FrameHostType.Wall, GLOBAL_STATE.FRAME_HOST_TYPE);
        Assert.Equal("WallPlus", ConfigAppDomain.GetValue("ApplicationData_SubProductG25CLT", ""));
    }

    [Fact]
    public void EachFramingProductIsHandedTheSelectedHostsOfItsKindWithTheirMembers()
    {
        var uiApp = Open();
        uiApp.Select(10, 16, 17, 30, 50);
        var calls = new List<string>();
        // The fake tool calls calledFromCLT and then records the selection it sees, the host type,
        // the sub-product setting and the licence flag. The record therefore shows the state the
        // executor prepared for that call.
        HostCommandStart tool = (app, calledFromCLT, checkForLicence) =>
        {
            calledFromCLT();
            calls.Add(string.Join(",", app.ActiveUIDocument.Selection.GetElementIds().Select(x => x.Value)) + " " + GLOBAL_STATE.FRAME_HOST_TYPE
                + " " + ConfigAppDomain.GetValue("ApplicationData_SubProductG25CLT", "") + " " + checkForLicence);
            return Result.Succeeded;
        };
        var executor = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument, new FramingSettingsPathsInjector());
        // The executor is prepared with SetWallAndFramesElements before the hosts-and-frames
        // calls, and with SetSelectedHosts before the hosts-only calls.
        executor.SetWallAndFramesElements();
        executor.CallHostsAndFramesCommand(tool, BuiltInCategory.OST_Walls);
        executor.CallHostsAndFramesCommand(tool, BuiltInCategory.OST_Roofs);
        // This call takes floors or ceilings and records only floor 16. The hosts-only ceiling
        // call below records nothing, so four calls are expected in total.
        executor.CallHostsAndFramesCommand(tool, BuiltInCategory.OST_Floors, BuiltInCategory.OST_Ceilings);
        executor.SetSelectedHosts();
        executor.CallHostsCommand(tool, BuiltInCategory.OST_Walls);
        executor.CallHostsCommand(tool, BuiltInCategory.OST_Ceilings);
        Assert.Equal(new[] { "10,30 Wall WallPlus False", "17 Roof RoofPlus False", "16 Floor FloorPlus False", "10 Wall WallPlus False" }, calls);
        // The original selection 10, 16, 17, 30, 50 is back after the calls, even though each tool
        // saw only its own subset.
        Assert.Equal(new long[] { 10, 16, 17, 30, 50 }, uiApp.ActiveUIDocument.Selection.GetElementIds().Select(x => x.Value));
    }

    [Fact]
    public void AToolOfAnAbsentProductFailsAndLeavesTheModel()
    {
        var uiApp = Open();
        uiApp.Select(10);
        // The wall-ends tool fails when its product is absent. The element counts before and after
        // CreateFrame are compared to show that the click adds or removes nothing.
        Assert.Equal(Result.Failed, WallPlus.Commands.cFrameWallEnds.Start(uiApp, new FramingSettingsPathsInjector().SetWallToolSettingsPath, false));
        var count = new FilteredElementCollector(uiApp.Doc()).Count();
        uiApp.Click(new FrameAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "CreateFrame");
        Assert.Equal(count, new FilteredElementCollector(uiApp.Doc()).Count());
    }
}
