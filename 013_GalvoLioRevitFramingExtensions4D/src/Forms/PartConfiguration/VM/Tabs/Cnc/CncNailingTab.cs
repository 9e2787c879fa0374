/*
 * Fixed CNC nailing tab. Its caption and group-box caption both come from the
 * globalCaptionSheathingCncNailing key, and its default images use the CNC folder and the
 * CNC_Nailing_Tab1 name.
 */
using System.Text;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Cnc
{
    public class CncNailingTab : MouseMoveChangeImageTabBase
    {
        public CncNailingTab()        
        {
            TAG = "CncNailingTab";
            DisplayName = FramingLocalizationUtils.GetString("globalCaptionSheathingCncNailing", "");
            GroupBoxDisplayName = FramingLocalizationUtils.GetString("globalCaptionSheathingCncNailing", "");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\CNC\";
            BaseImageName = "CNC_Nailing_Tab1";
            // Must run after BaseImagePath and BaseImageName are set, because the image paths are
            // built from them.
            SetDefaultImages();
        }
    }
}
