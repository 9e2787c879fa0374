/*
 * V corner tab using LConnectionTree_Tab2 images from the V Inner-Corner-Inner-Sheating folder,
 * with the shared PartConnectionSettingsWithSecondaryTab TAG.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.V
{
    public class VInnerCornerInnerTab : MouseMoveChangeImageTabBase
    {
        public VInnerCornerInnerTab()
        {
            TAG = "PartConnectionSettingsWithSecondaryTab";
            DisplayName = Localization.GetString("globalCaptionInnerInnerSheating");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\V\Inner-Corner-Inner-Sheating\";
            BaseImageName = "LConnectionTree_Tab2";
            // LInnerCornerInnerTabProvider uses the same base name, so only the folder picks the V
            // pictures.
            SetDefaultImages();
        }
        public bool IsModification { get; set; }
    }
}
