/*
 * Connection tab captioned by globalCaptionTConnectionInnerSheating, using TConnectionTree_Tab1
 * images from the Tabs\T folder. The L and V corner tabs set the same TAG string.
 */
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs;

public class ConnectionTabProvider : MouseMoveChangeImageTabBase
{
    public ConnectionTabProvider()
    {
        TAG = "PartConnectionSettingsWithSecondaryTab";
        DisplayName = Localization.GetString("globalCaptionTConnectionInnerSheating");
        BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\T\";
        BaseImageName = "TConnectionTree_Tab1";
        SetDefaultImages();
    }

    /// <summary>
    /// Plain auto-property, false until set.
    /// </summary>
    public bool IsModification { get; set; }
    public void RefreshTabImages(SheathingConfigurationVM settings)
    {

    }
}
