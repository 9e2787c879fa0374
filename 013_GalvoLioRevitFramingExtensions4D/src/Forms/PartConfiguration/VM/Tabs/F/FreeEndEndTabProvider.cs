/*
 * Free-end tab with TAG PartEndConnectionSettingsTab, a TAG that FreeStartEndInner and
 * FreeStartEndOuter also use. Its images are EndConnectionTree_Tab4 from the Free-End-Outer
 * folder.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.F
{
    public class FreeEndEndTabProvider : MouseMoveChangeImageTabBase
    {
        public FreeEndEndTabProvider()
        {
            TAG = "PartEndConnectionSettingsTab";
            DisplayName = Localization.GetString("globalCaptionFreeEndEndConnectionSheathing");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\EndConnection\Free-End-Outer\";
            BaseImageName = "EndConnectionTree_Tab4";
            // Default files are EndConnectionTree_Tab4_2D.png and EndConnectionTree_Tab4_3D.png
            // under that folder, after any host or tool remapping.
            SetDefaultImages();
        }
        public void RefreshTabImages(SheathingConfigurationVM settings)
        {

        }
    }
}
