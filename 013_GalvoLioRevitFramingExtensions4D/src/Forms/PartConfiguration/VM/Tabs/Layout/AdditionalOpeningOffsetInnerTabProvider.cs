/*
 * Inner-sheathing opening offset tab. Its TAG, AdditionalOpeningOffsetTab, is shared with
 * AdditionalOpeningOffsetOutterTabProvider, and its images are Sheathing_LayoutTree_Tab1 from the
 * SheathingLayout folder.
 */
using Tallenex.Mui;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Layout
{
    public class AdditionalOpeningOffsetInnerTabProvider : MouseMoveChangeImageTabBase
    {
        public AdditionalOpeningOffsetInnerTabProvider()
        {
            TAG = "AdditionalOpeningOffsetTab";
            DisplayName = FramingLocalizationUtils.GetString("globalCaptionInnerSheating","");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\SheathingLayout\";
            BaseImageName = "Sheathing_LayoutTree_Tab1";
            // Same image name as the other inner layout tabs, so they all start from
            // Sheathing_LayoutTree_Tab1 pictures.
            SetDefaultImages();
        }
        public void RefreshTabImages(SheathingConfigurationVM settings)
        {

        }
    }
}
