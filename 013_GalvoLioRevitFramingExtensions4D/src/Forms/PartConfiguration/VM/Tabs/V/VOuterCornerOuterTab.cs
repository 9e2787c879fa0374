/*
 * V corner tab using LConnectionTree_Tab3 images from the V Outer-Corner-Outer-Sheating folder,
 * with the shared PartConnectionSettingsWithSecondaryTab TAG.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.V
{
    public class VOuterCornerOuterTab : MouseMoveChangeImageTabBase
    {
        public VOuterCornerOuterTab()
        {
            TAG = "PartConnectionSettingsWithSecondaryTab";
            DisplayName = Localization.GetString("globalCaptionOuterOutterSheating");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\V\Outer-Corner-Outer-Sheating\";
            BaseImageName = "LConnectionTree_Tab3";
            // LOuterCornerOuterTabProvider uses the same base name, so only the folder picks the V
            // pictures.
            SetDefaultImages();
        }
        public bool IsModification { get; set; }
    }
}
