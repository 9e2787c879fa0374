/*
 * Nailer marking tab with TAG NailersMarkingConfigTab, a caption from globalCaptionNailersMarking,
 * and images named NailersMarking_Tab in the CNC folder.
 */
using System.Text;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using Tallenex.Mui;
using GalvoLio.Revit.FramingExtensions4D.Classes.CNC.ExportConfig;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Cnc
{
    public class NailersMarkingConfigTabProvider : MouseMoveChangeImageTabBase
    {
        public NailersMarkingConfigTabProvider()
        {
            TAG = "NailersMarkingConfigTab";
            DisplayName = FramingLocalizationUtils.GetString("globalCaptionNailersMarking", "Position Marking");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\CNC\";
            BaseImageName = "NailersMarking_Tab";
            // Sets both default images now. Hovering a caption later swaps them through the base
            // class's mouse commands.
            SetDefaultImages();
        }

        public void RefreshTabImages(AdvancedConfigVM settings)
        {

        }
    }
}
