/*
 * V corner tab using LConnectionTree_Tab1 images from the V Outer-Corner-Inner-Sheating folder,
 * with the shared PartConnectionSettingsWithSecondaryTab TAG.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.V
{
    public class VOuterCornerInnerTab : MouseMoveChangeImageTabBase
    {
        public VOuterCornerInnerTab()
        {
            TAG = "PartConnectionSettingsWithSecondaryTab";
            DisplayName = Localization.GetString("globalCaptionOuterInnerSheating");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\V\Outer-Corner-Inner-Sheating\";
            BaseImageName = "LConnectionTree_Tab1";
            // LOutterCornerInnerTabProvider uses the same base name, so only the folder picks the
            // V pictures.
            SetDefaultImages();
        }
        public bool IsModification { get; set; }
    }
}
