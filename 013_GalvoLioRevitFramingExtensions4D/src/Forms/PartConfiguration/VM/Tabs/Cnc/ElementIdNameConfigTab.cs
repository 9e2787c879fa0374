/*
 * Element identification tab with TAG ElementIdNameConfigTab and CNC_Mark_Tab images from the CNC
 * folder. ElementNamingConfigTab sets the same TAG, caption key and images.
 */
using System.Text;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Cnc
{
    public class ElementIdNameConfigTab : MouseMoveChangeImageTabBase
    {
        public ElementIdNameConfigTab()        
        {
            TAG = "ElementIdNameConfigTab";
            DisplayName = FramingLocalizationUtils.GetString("globalCaptionElementIdentification", "Element Identification");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\CNC\";
            BaseImageName = "CNC_Mark_Tab";
            // Unless GetBaseImagePath remaps the folder, this sets TabInnerImage to the CNC folder
            // plus CNC_Mark_Tab_2D.png and TabOutterImage to CNC_Mark_Tab_3D.png.
            SetDefaultImages();
        }

        public void RefreshTabImages(SheathingConfigurationVM settings)
        {

        }
    }
}
