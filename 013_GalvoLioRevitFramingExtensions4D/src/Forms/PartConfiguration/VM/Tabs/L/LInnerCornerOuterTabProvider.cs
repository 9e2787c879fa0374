/*
 * L corner tab using LConnectionTree_Tab4 images from the Inner-Corner-Outer-Sheating folder. Its
 * TAG is shared with the other L and V corner tabs and ConnectionTabProvider.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.L
{
    public class LInnerCornerOuterTabProvider : MouseMoveChangeImageTabBase
    {
        public LInnerCornerOuterTabProvider()
        {
            TAG = "PartConnectionSettingsWithSecondaryTab";
            DisplayName = Localization.GetString("globalCaptionInnerOuterSheating");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\L\Inner-Corner-Outer-Sheating\";
            BaseImageName = "LConnectionTree_Tab4";
            // VInnerCornerOuterTab uses the same base name, so the folder alone separates the two
            // image sets.
            SetDefaultImages();
        }
        public bool IsModification { get; set; }
        public void RefreshTabImages(SheathingConfigurationVM settings)
        {

        }
    }
}
