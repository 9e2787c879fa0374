/*
 * Nailing tab with a fixed TAG and CNC_Nailing_Tab1 images. Its caption and group-box caption are
 * looked up from key and string pairs the caller passes in, so the caller chooses both captions.
 */
using System.Text;
using GalvoLio.Revit.FramingExtensions4D.Classes.CNC.ExportConfig;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Cnc
{
    public class ExteriorSheatingNailingTab : MouseMoveChangeImageTabBase
    {
        public ExteriorSheatingNailingTab(string displayNameMlCode, string displayNameDefault, string groupBoxNameMlCode, string groupBoxNameDefault)
        {
            TAG = "ExteriorSheatingNailingTab";
            // Both captions are looked up once, here at construction.
            DisplayName = FramingLocalizationUtils.GetString(displayNameMlCode, displayNameDefault);
            GroupBoxDisplayName = FramingLocalizationUtils.GetString(groupBoxNameMlCode, groupBoxNameDefault);
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\CNC\";
            BaseImageName = "CNC_Nailing_Tab1";
            // Same image name as CncNailingTab and InteriorSheatingNailingTab, so all three start
            // from the same pictures.
            SetDefaultImages();
        }
        public void RefreshTabImages(AdvancedConfigVM settings)
        {

        }
    }
}
