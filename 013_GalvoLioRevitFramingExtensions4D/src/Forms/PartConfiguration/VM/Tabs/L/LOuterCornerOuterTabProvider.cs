/*
 * L corner tab using LConnectionTree_Tab3 images from the Outer-Corner-Outer-Sheating folder. Its
 * TAG is shared with the other L and V corner tabs and ConnectionTabProvider.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.L
{
    public class LOuterCornerOuterTabProvider : MouseMoveChangeImageTabBase
    {
        public LOuterCornerOuterTabProvider()
        {
            TAG = "PartConnectionSettingsWithSecondaryTab";
            DisplayName = Localization.GetString("globalCaptionOuterOutterSheating");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\L\Outer-Corner-Outer-Sheating\";
            BaseImageName = "LConnectionTree_Tab3";
            // VOuterCornerOuterTab uses the same base name, so the folder alone separates the two
            // image sets.
            SetDefaultImages();
        }
        public bool IsModification { get; set; }
        public void RefreshTabImages(SheathingConfigurationVM settings)
        {

        }
    }
}
