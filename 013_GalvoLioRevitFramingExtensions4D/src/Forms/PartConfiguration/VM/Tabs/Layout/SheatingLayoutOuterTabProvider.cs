/*
 * Outer-sheathing layout tab. Its TAG, SheathingLayoutTab, is shared with the inner variant, and
 * its images are Sheathing_LayoutTree_Tab2 from the SheathingLayout folder.
 */
using Tallenex.Mui;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Layout
{
    public class SheatingLayoutOuterTabProvider : MouseMoveChangeImageTabBase
    {
        public SheatingLayoutOuterTabProvider()
        {
            TAG = "SheathingLayoutTab";
            DisplayName = FramingLocalizationUtils.GetString("globalCaptionOuterSheating", "");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\SheathingLayout\";
            BaseImageName = "Sheathing_LayoutTree_Tab2";
            // Must come after the folder and name are set, since the paths are built from them.
            SetDefaultImages();
        }
        public void RefreshTabImages(SheathingConfigurationVM settings)
        {

        }
    }
}
