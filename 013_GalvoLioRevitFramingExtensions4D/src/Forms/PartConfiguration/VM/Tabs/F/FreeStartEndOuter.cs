/*
 * Start-end outer tab with the same TAG as the other F tabs. It shows EndConnectionTree_Tab2
 * images from the Start-End-Connection-Outer folder.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.F;

public class FreeStartEndOuter : MouseMoveChangeImageTabBase
{
    public FreeStartEndOuter()
    {
        TAG = "PartEndConnectionSettingsTab";
        DisplayName = Localization.GetString("globalCaptionStartEndConnectionOuterSheathing");
        BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\EndConnection\Start-End-Connection-Outer\";
        BaseImageName = "EndConnectionTree_Tab2";
        // Fills TabInnerImage with the _2D file and TabOutterImage with the _3D file.
        SetDefaultImages();
    }
    public void RefreshTabImages(SheathingConfigurationVM settings)
    {

    }
}
