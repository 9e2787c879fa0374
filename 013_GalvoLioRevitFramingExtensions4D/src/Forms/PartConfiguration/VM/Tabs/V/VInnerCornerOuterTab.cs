/*
 * V corner tab using LConnectionTree_Tab4 images from the V Inner-Corner-Outer-Sheating folder,
 * with the shared PartConnectionSettingsWithSecondaryTab TAG.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.V
{
    public class VInnerCornerOuterTab : MouseMoveChangeImageTabBase
    {
        public VInnerCornerOuterTab()
        {
            TAG = "PartConnectionSettingsWithSecondaryTab";
            DisplayName = Localization.GetString("globalCaptionInnerOuterSheating");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\V\Inner-Corner-Outer-Sheating\";
            BaseImageName = "LConnectionTree_Tab4";
            // LInnerCornerOuterTabProvider uses the same base name, so only the folder picks the V
            // pictures.
            SetDefaultImages();
        }
        public bool IsModification { get; set; }
    }
}
