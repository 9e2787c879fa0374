/*
 * Builds a SmartAssembliesTreeWindowVM on a SmartAssembliesSettingsVM and checks that the tree's
 * tab images follow later edits to that same settings object, with no call to the tree in between.
 * The tests keep the settings instance they passed in and edit it directly. Tabs are found by tag
 * across all nodes, so every tag used must occur exactly once in the tree.
 */
using System.Linq;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Enumerations;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Revit.FramingExtensions4D.Forms;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority;
using Xunit;

namespace GalvoLio.Revit.FramingExtensions4D.Tests;

/// <summary>
/// The SmartAssemblies settings tree: its nodes, and its tabs' previews following the settings.
/// </summary>
public class SmartAssembliesTreeTests
{
    /// <summary>
    /// Flattens every node's tabs and returns the one with the tag; Single throws if the tag is
    /// missing or repeated.
    /// </summary>
    private static TreeViewTabProviderBase Tab(SmartAssembliesTreeWindowVM tree, string tag)
    {
        return tree.TreeNodes.SelectMany(n => n.TabsProvider).Cast<TreeViewTabProviderBase>().Single(t => t.TAG == tag);
    }

    [Fact]
    public void TheTabPreviewsFollowEveryChangeOfTheSettings()
    {
        var settings = new SmartAssembliesSettingsVM();
        var tree = new SmartAssembliesTreeWindowVM(settings);
        Assert.Equal(new[] { "Main Element Geometry", "Smart Dimensions", "Dimensioning Priority & Notes", "Note Positioning" }, tree.TreeNodes.Select(n => n.Name));
        Assert.Equal(@"..\Resources\Images\SM\Tabs\OpeningsTLDC.png", Tab(tree, "Openings").TabInnerImage);

        // The edits below form one combined state rather than one change per assertion. Together
        // they move Openings from OpeningsTLDC to OpeningsNSJDO and set the other expected images.
        settings.PositioningRule = DimensionPositioningRules.NotAllFromIntersections;
        settings.JoinOpeningsInOneLine = true;
        settings.CutIsOpeningIfBiggerThen = 5;
        settings.JoinStandartCuts = true;
        settings.JoinStandartAndNonStandartCuts = true;
        settings.MainElementPriorities.Priorities.Single(p => p.Item == MeasureInViewSide.Side).IsOn = false;
        settings.MainElementSplitOnEquality.SplitDimensionsOnEquality = true;
        settings.DimesnionPrioritys.Priority.Single(p => p.Item == DimensionableItemType.Intersections).IsSelected = true;
        var notes = settings.DimesnionPrioritys.NotePositioningSettings;
        notes.NoteUnderlineTop = true;
        notes.NoteUnderlineRight = true;
        notes.JoinDimensionCorners = true;
        notes.PutNoteUnderlines = true;

        Assert.Equal(@"..\Resources\Images\SM\Tabs\OpeningsNSJDO.png", Tab(tree, "Openings").TabInnerImage);
        Assert.Equal(@"..\Resources\Images\SM\Tabs\StandartCutsNSJALL.png", Tab(tree, "StandartCuts").TabInnerImage);
        Assert.Equal(@"..\Resources\Images\SM\Tabs\NonStandartCutsNS.png", Tab(tree, "NonStandartCuts").TabInnerImage);
        Assert.Equal(@"..\Resources\Images\SM\Tabs\CommonDimensioningFB.png", Tab(tree, "CommonDimensioningInView").TabInnerImage);
        Assert.Equal(@"..\Resources\Images\SM\Tabs\JointDimensionsJ.png", Tab(tree, "MESlitOnEquality").TabInnerImage);
        // The side image is compared by suffix only, so its leading folder is not part of the
        // expectation.
        Assert.EndsWith(@"\SM\TabSide\DimensionPrioritySideTD.png", Tab(tree, "DimensioningPriority").TabOutterImage);
        Assert.Equal(@"..\Resources\Images\SM\Tabs\NotePositioningTRC.png", Tab(tree, "NotesPositioning").TabInnerImage);
        Assert.Equal("Smart Dimensions", Tab(tree, "SmartDimensioningTabTemplate").DisplayName);
    }

    [Fact]
    public void AVisibilityChangeReachesTheSettingsTheTreeFollows()
    {
        var settings = new SmartAssembliesSettingsVM();
        // The tree is built but not kept. The test checks that a change nested inside
        // VisibilityMainElement is raised on the settings as a PropertyChanged named
        // VisibilityMainElement.
        new SmartAssembliesTreeWindowVM(settings);
        string changed = null;
        settings.PropertyChanged += (sender, e) => changed = e.PropertyName;

        settings.VisibilityMainElement.Side = false;

        Assert.Equal(nameof(SmartAssembliesSettingsVM.VisibilityMainElement), changed);
    }

    [Fact]
    public void UnderlinesCountOnlyWhileNotesAreUnderlined()
    {
        var settings = new SmartAssembliesSettingsVM();
        var tree = new SmartAssembliesTreeWindowVM(settings);
        // A bottom underline alone, with PutNoteUnderlines left off, keeps the plain
        // NotePositioning image. The first test's top and right underlines, with PutNoteUnderlines
        // on, gave NotePositioningTRC.
        settings.DimesnionPrioritys.NotePositioningSettings.NoteUnderlineBottom = true;

        Assert.Equal(@"..\Resources\Images\SM\Tabs\NotePositioning.png", Tab(tree, "NotesPositioning").TabInnerImage);
    }
}
