using GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Base;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.ViewModels
{
    /// <summary>
    /// The view model of the collapsible tool window.
    /// </summary>
    public class AsyncMainViewModel
    {
    }

    /// <summary>
    /// The view model of the dialog that picks a dimensioning configuration.
    /// </summary>
    public class ConfigurationSelectionMainViewModel : ViewModelBaseForDetails
    {
    }

    /// <summary>
    /// The view model of the dimensioning settings dialog.
    /// </summary>
    public class ConfigurationSettingsMainViewModel : ViewModelBaseForDetails
    {
    }

    /// <summary>
    /// The view model of the dimension configuration dialog; the dialog calls Load once it is shown.
    /// </summary>
    public class DimensionConfigurationMainViewModel : ViewModelBaseForDetails
    {
        public void Load()
        {
        }
    }
}
