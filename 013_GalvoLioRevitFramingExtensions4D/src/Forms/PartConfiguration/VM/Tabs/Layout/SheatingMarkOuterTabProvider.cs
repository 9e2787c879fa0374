/*
 * Outer-sheathing mark tab. Its TAG, SheatingMarkTab, is shared with the inner variant, and its
 * images are Sheathing_LayoutTree_Tab2 from the SheathingLayout folder.
 */
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Layout
{
    public class SheatingMarkOuterTabProvider : MouseMoveChangeImageTabBase
    {
        public SheatingMarkOuterTabProvider()
        {
            TAG = "SheatingMarkTab";
            DisplayName = FramingLocalizationUtils.GetString("globalCaptionOuterSheating", "");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\SheathingLayout\";
            BaseImageName = "Sheathing_LayoutTree_Tab2";
            // Sets TabInnerImage to the _2D file and TabOutterImage to the _3D file of that name.
            SetDefaultImages();
        }
        public void RefreshTabImages(SheathingConfigurationVM settings)
        {

        }
    }
}
