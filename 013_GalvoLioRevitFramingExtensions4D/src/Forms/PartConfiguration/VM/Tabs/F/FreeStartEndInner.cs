/*
 * Start-end inner tab sharing TAG PartEndConnectionSettingsTab with the other F tabs. It shows
 * EndConnectionTree_Tab1 images from the Start-End-Connection-Inner folder.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.F;

public class FreeStartEndInner : MouseMoveChangeImageTabBase
{
    public FreeStartEndInner()
    {
        TAG = "PartEndConnectionSettingsTab";
        DisplayName = Localization.GetString("globalCaptionStartEndConnectionInnerSheathing");
        BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\EndConnection\Start-End-Connection-Inner\";
        BaseImageName = "EndConnectionTree_Tab1";
        // Sets both images from that folder and name, so it must follow the two assignments above
        // it.
        SetDefaultImages();
    }

    public void RefreshTabImages(SheathingConfigurationVM settings)
    {

    }
}
