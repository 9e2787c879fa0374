/*
 * Element identification tab set up like ElementIdNameConfigTab, with the same TAG, caption key
 * and CNC_Mark_Tab images. It differs only in that its refresh method takes an AdvancedConfigVM.
 */
using System.Text;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using Tallenex.Mui;
using GalvoLio.Revit.FramingExtensions4D.Classes.CNC.ExportConfig;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Cnc
{
    public class ElementNamingConfigTab : MouseMoveChangeImageTabBase
    {
        public ElementNamingConfigTab()
        {
            TAG = "ElementIdNameConfigTab";
            DisplayName = FramingLocalizationUtils.GetString("globalCaptionElementIdentification", "Element Identification");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\CNC\";
            BaseImageName = "CNC_Mark_Tab";
            // Called last, once the folder and base name it reads are in place.
            SetDefaultImages();
        }

        public void RefreshTabImages(AdvancedConfigVM settings)
        {

        }

    }
}
