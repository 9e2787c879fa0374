/*
 * Checks captions and preview image paths of part configuration and smart details tabs, which are
 * pack URIs into the assembly's resources. Hovering a group caption swaps a tab's images and
 * leaving restores them. The image folder follows GLOBAL_STATE host and material, and the file
 * name follows the Localization language. These are process-wide statics, so the class joins the
 * "Global state" collection, which xUnit does not run in parallel with its other members. The
 * tests that change them reset them in finally.
 */
using Autodesk.Revit.DB.Structure;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.View;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Cnc;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.L;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartDetails.VM.Tabs;
using GalvoLio.Wpf.Extensions.EventsHandlers.WeakAction;
using Tallenex.Mui;
using Xunit;

namespace GalvoLio.Revit.FramingExtensions4D.Tests;

/// <summary>
/// The tabs of the part configuration and smart details trees: captions and preview images.
/// </summary>
[Collection("Global state")]
public class TabProviderTests
{
    /// <summary>
    /// Root of the part configuration resources. The folder appended after it (Images, ImagesM,
    /// ImagesFloorWood, ImagesFloorMetal) varies with host and material.
    /// </summary>
    private const string Images = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\";
    /// <summary>
    /// Shared path of the L inner-corner, inner-sheathing tab images; the suffixes _2D, _3D and
    /// _Offset complete the file names.
    /// </summary>
    private const string LInnerInner = @"\Tabs\L\Inner-Corner-Inner-Sheating\LConnectionTree_Tab2";

    [Fact]
    public void HoveringAGroupCaptionShowsItsImagesAndLeavingShowsTheTabsOwn()
    {
        var tab = new LInnerCornerInnerTabProvider();
        Assert.Equal("Inner Corner - Inner Sheathing", tab.DisplayName);
        Assert.Equal(Images + "Images" + LInnerInner + "_2D.png", tab.TabInnerImage);

        // DisplayImage "Offset" turns the inner image into _2D_Offset. The outer image stays _3D
        // because DisplayImageSecondary is not set on this caption.
        tab.MouseEnterCommand.Execute(new UiGroupCaption { DisplayImage = "Offset" });
        Assert.Equal(Images + "Images" + LInnerInner + "_2D_Offset.png", tab.TabInnerImage);
        Assert.Equal(Images + "Images" + LInnerInner + "_3D.png", tab.TabOutterImage);

        // An argument that is not a caption leaves the hover image as it was.
        tab.MouseEnterCommand.Execute("not a caption");
        Assert.Equal(Images + "Images" + LInnerInner + "_2D_Offset.png", tab.TabInnerImage);

        // Leaving, with null, restores the tab's own _2D image.
        tab.MouseLeaveCommand.Execute(null);
        Assert.Equal(Images + "Images" + LInnerInner + "_2D.png", tab.TabInnerImage);
    }

    [Theory]
    [InlineData(FrameHostType.Wall, StructuralMaterialType.Steel, "ImagesM")]
    [InlineData(FrameHostType.Floor, StructuralMaterialType.Wood, "ImagesFloorWood")]
    [InlineData(FrameHostType.Roof, StructuralMaterialType.Steel, "ImagesFloorMetal")]
    public void TheImagesComeFromTheFolderOfTheHostAndMaterial(FrameHostType host, StructuralMaterialType material, string folder)
    {
        // Wall with steel reads from ImagesM, floor with wood from ImagesFloorWood, and roof with
        // steel from a folder named ImagesFloorMetal.
        GLOBAL_STATE.FRAME_HOST_TYPE = host;
        GLOBAL_STATE.MATERIAL_TYPE = material;
        try
        {
            var tab = new LInnerCornerInnerTabProvider();
            tab.MouseEnterCommand.Execute(new UiGroupCaption { DisplayImage = "Offset", DisplayImageSecondary = "Offset" });
            Assert.Equal(Images + folder + LInnerInner + "_3D_Offset.png", tab.TabOutterImage);
        }
        finally
        {
            // Reset to Wall and Wood, the state under which the first test expects the plain
            // Images folder.
            GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Wall;
            GLOBAL_STATE.MATERIAL_TYPE = StructuralMaterialType.Wood;
        }
    }

    [Fact]
    public void TheBuilderMakesAnAddAndRemoveTabWithTheCncNailingImageUnlessGivenOne()
    {
        TreeViewTabProviderWithAddRemove added = null;
        var data = new object();
        // Tag, caption, add action and data are set, but no image is given. Build then uses the
        // CNC siding-nailing image and hides the outer image.
        var tab = AddRemoveConfigurationTabBuilder.InitNew().SetTagName("Nailing2").SetDisplayName("Nailing 2")
            .SetAddTabAction(new WeakAction<TreeViewTabProviderWithAddRemove>(t => added = t)).SetDataContext(data).Build();

        Assert.Equal("Nailing2", tab.TAG);
        Assert.Equal("Nailing 2", tab.DisplayName);
        Assert.Same(data, tab.Data);
        Assert.False(tab.TabOutterImageVisible);
        Assert.Equal(Images + @"Images\Tabs\CNC\SidingNailing_Tab_2D.png", tab.TabInnerImage);
        // Executing AddTabAction with the tab hands it to the WeakAction's delegate, which stores
        // it in added.
        tab.AddTabAction.Execute(tab);
        Assert.Same(tab, added);
    }

    [Fact]
    public void ThePointTabsShowTheImageOfTheCurrentLanguage()
    {
        // The English tab is built before the switch and checked after switching back. The German
        // tab is built while the language is "de" and carries the _de suffix.
        var english = new PointEndFacesTab(null, null, null, null);
        Localization.Language = "de";
        try
        {
            var german = new PointSideFacesTab(null, null, null, null);
            Assert.EndsWith(@"\Tabs\PointSideFacesTree_Tab1_2D_X_de.png", german.TabInnerImage);
        }
        finally
        {
            // Restored to "en" so that later tests see English texts and images.
            Localization.Language = "en";
        }
        Assert.Equal(@"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\SmartDetails\Resources\Images\Tabs\PointEndFacesTree_Tab1_2D_X.png", english.TabInnerImage);
    }
}
