/*
 * L corner tab using LConnectionTree_Tab2 images from the Inner-Corner-Inner-Sheating folder. Its
 * TAG is shared with the other L and V corner tabs and ConnectionTabProvider.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.L
{
    public class LInnerCornerInnerTabProvider : MouseMoveChangeImageTabBase
    {
        public LInnerCornerInnerTabProvider()
        {
            TAG = "PartConnectionSettingsWithSecondaryTab";
            DisplayName = Localization.GetString("globalCaptionInnerInnerSheating");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\L\Inner-Corner-Inner-Sheating\";
            BaseImageName = "LConnectionTree_Tab2";
            // VInnerCornerInnerTab uses the same base name but the V folder, so only the folder
            // tells their pictures apart.
            SetDefaultImages();
        }
        public bool IsModification { get; set; }
        public void RefreshTabImages(SheathingConfigurationVM settings)
        {

        }
    }
}
