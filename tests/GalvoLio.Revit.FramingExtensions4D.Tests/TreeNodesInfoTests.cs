/*
 * Checks how TreeNodesInfoVM labels a framing configuration tree. SetTo renames nodes by TAG,
 * gives them images under a per-host Tree folder and hides nodes the host does not use.
 * SetTabNames names each node's tabs from their stud type, group name or index. GetPreviewImage
 * builds a preview name from a node tag and a stud type. Several tests change the static
 * GLOBAL_STATE or GLOBAL_SETTINGS and reset it in a finally block. The "Global state" collection
 * makes xUnit run these tests one after another rather than in parallel.
 */
using System.Linq;
using Autodesk.Revit.DB.Structure;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.ViewModel;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.ViewModel.Noggings;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.ViewModel.Openings;
using GalvoLio.Revit.FramingExtensions4D.Classes.Mark;
using GalvoLio.Revit.FramingExtensions4D.Forms;
using GalvoLio.Revit.FramingExtensions4D.Forms.RP;
using GalvoLio.Wpf.Extensions.ObservableCollections;
using Xunit;

namespace GalvoLio.Revit.FramingExtensions4D.Tests;

/// <summary>
/// The framing configuration tree: its captions, images and visible nodes per host, and its tabs' names.
/// </summary>
[Collection("Global state")]
public class TreeNodesInfoTests
{
    /// <summary>
    /// Builds a bare tree node keyed by TAG alone; with no tabs passed, its RuleParamProvider is an
    /// empty list rather than null.
    /// </summary>
    private static NameIRuleParameterProviderExtended Node(string tag, params IRuleParameterExtendedProvider[] tabs)
    {
        return new NameIRuleParameterProviderExtended { TAG = tag, RuleParamProvider = tabs.ToList() };
    }

    [Fact]
    public void TheTreeOfAFloorRenamesShowsAndHidesTheNodesOfTheRealTree()
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Floor;
        try
        {
            // The constructor takes FloorFrame while the static host type is Floor, and the
            // expected image folder is FloorFrame.
            var info = new TreeNodesInfoVM(FrameHostType.FloorFrame);
            var nodes = new ObservableCollectionEx<NameIRuleParameterProviderExtended> { Node("WallFraming"), Node("DoorFraming"), Node("Ridge"), Node("Nogging2") };
            info.SetTo(nodes);

            // WallFraming is renamed for a floor, DoorFraming is hidden, Ridge keeps its TAG as
            // its Name, and Nogging2 gets the continuous-nogging image.
            Assert.Equal("Floor Framing", nodes[0].Name);
            Assert.EndsWith(@"\Tree\FloorFrame\Wall_Framing.png", nodes[0].ImageResourceName);
            Assert.False(nodes[1].IsVisible);
            Assert.Equal("Ridge", nodes[2].Name);
            Assert.EndsWith(@"\Tree\FloorFrame\ContinuousNoging.png", nodes[3].ImageResourceName);
        }
        finally
        {
            // Resets the shared static so a Floor host does not leak into tests that run later.
            GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Wall;
        }
    }

    [Fact]
    public void TheWholeTreeStaysVisibleWhenAllOfItIsOpened()
    {
        // With the whole tree opened, DoorFraming stays visible under a floor host, even though
        // the first test hides it there.
        GLOBAL_SETTINGS.OPEN_ALL_TREE = true;
        try
        {
            var nodes = new ObservableCollectionEx<NameIRuleParameterProviderExtended> { Node("DoorFraming") };
            new TreeNodesInfoVM(FrameHostType.FloorFrame).SetTo(nodes);

            Assert.True(nodes[0].IsVisible);
            Assert.Equal("Door Framing", nodes[0].Name);
        }
        finally
        {
            GLOBAL_SETTINGS.OPEN_ALL_TREE = false;
        }
    }

    [Fact]
    public void TheRoofsFramingNodeIsNamedForRafters()
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Roof;
        try
        {
            Assert.Equal("Rafters, Top and Bottom Plates", new TreeNodesInfoVM().WallFraming.DisplayName);
        }
        finally
        {
            GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Wall;
        }
    }

    [Fact]
    public void TabsAreNamedByTheirMembersAndNumbered()
    {
        // Index 1 on a NoggingInfoVM is expected to give the Roman "II", while Index 2 on a
        // NoggingBlockVm gives the plain "3".
        var second = new NoggingInfoVM { TAG = "Nogging", GroupName = "Nogging", StudsType = StudType.NoggingStud, Index = 1 };
        var third = new NoggingBlockVm { TAG = "Block", GroupName = "Block", StudsType = StudType.NoggingStud, Index = 2 };
        var plain = new NoggingInfoVM { TAG = "Other", GroupName = "Other group", StudsType = StudType.INVALID };
        var header = new NoggingInfoVM { TAG = "Header", StudsType = StudType.HeaderStud };
        var window = new DoubleTabOpeningRuleParameterProviderBase { TAG = "Window", GroupName = "Window", StudsType = StudType.INVALID };
        // The header tab sits inside a rule parameter's ValueObject collection, so the expected
        // "Header Stud" shows that SetTabNames reaches tabs nested in a tab.
        window.RuleParameters.Add(new RuleParameterExtended { ValueObject = new ObservableCollectionEx<IRuleParameterExtendedProvider> { header } });
        // A tab whose DisplayName is already set keeps it ("Mine"), and a tab with an INVALID stud
        // type falls back to its GroupName.
        var custom = new NoggingInfoVM { TAG = "CustomDisplayName", DisplayName = "Mine", StudsType = StudType.KingStud };

        new TreeNodesInfoVM().SetTabNames(new ObservableCollectionEx<NameIRuleParameterProviderExtended>
        {
            Node("Nogging", second, third, plain, window, custom)
        }, StructuralMaterialType.Wood);

        Assert.Equal("Nogging Stud II", second.DisplayName);
        Assert.Equal("Nogging Stud 3", third.DisplayName);
        Assert.Equal("Other group", plain.DisplayName);
        Assert.Equal("Header Stud", header.DisplayName);
        Assert.Equal("Mine", custom.DisplayName);
    }

    [Fact]
    public void ThePreviewOfAMemberFollowsTheConfiguration()
    {
        var info = TreeNodesInfoVM.GetFloorInfo();

        // Each preview name is "Floor" followed by the node tag, then the stud part where one
        // applies; Bottom_Plate_Cut maps under WallFraming.
        Assert.Equal("FloorDoorFraming_King_Studs", info.GetPreviewImage("DoorFraming", StudType.KingStud));
        Assert.Equal("FloorWallFraming_Bottom_Plate_Cut", info.GetPreviewImage("Bottom_Plate_Cut", StudType.BottomStud));
        Assert.Equal("FloorNogging", info.GetPreviewImage("Nogging", StudType.NoggingStud));
    }
}
