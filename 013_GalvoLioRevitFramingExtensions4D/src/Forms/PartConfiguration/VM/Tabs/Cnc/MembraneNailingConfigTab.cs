/*
 * Membrane nailing tab with TAG MembraneNailingConfigTab, a caption from the
 * globalCaptionMembraneNailing key, and images named MembraneNailing_Tab in the CNC folder. No
 * group-box caption is set here.
 */
using System.Text;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using Tallenex.Mui;
using GalvoLio.Revit.FramingExtensions4D.Classes.CNC.ExportConfig;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Cnc
{
    public class MembraneNailingConfigTab : MouseMoveChangeImageTabBase
    {
        public MembraneNailingConfigTab()
        {
            TAG = "MembraneNailingConfigTab";
            DisplayName = FramingLocalizationUtils.GetString("globalCaptionMembraneNailing", "Membrane Nailing");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\CNC\";
            BaseImageName = "MembraneNailing_Tab";
            // Resolves to MembraneNailing_Tab_2D.png and MembraneNailing_Tab_3D.png in the chosen
            // folder.
            SetDefaultImages();
        }
        public void RefreshTabImages(AdvancedConfigVM settings)
        {

        }
    }
}
