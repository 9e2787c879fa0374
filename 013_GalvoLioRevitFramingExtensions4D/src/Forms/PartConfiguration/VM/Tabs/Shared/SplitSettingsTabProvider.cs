/*
 * Tab that exposes a PartConfigurationVM's name and its panel width and height for editing. Sizes
 * are converted between the document's length display unit and Revit's internal units. Getters
 * convert out of internal units, and setters convert back in after rejecting sizes of zero or less
 * with an ArgumentException.
 */
using Tallenex.Mui;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using System.Text;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Shared
{
    /// <summary>
    /// The tab of a part configuration's name and panel size, the size in the document's length unit.
    /// </summary>
    public class SplitSettingsTabProvider : MouseMoveChangeImageTabBase
    {
        private readonly PartConfigurationVM _configuration;
        private readonly ForgeTypeId _lengthUnit;

        public SplitSettingsTabProvider(PartConfigurationVM configuration, Document document)
        {
            _configuration = configuration;
            // The display unit is read once here, so a later change to the document's length units
            // is not seen by this tab. The document must not be null.
            _lengthUnit = document.GetUnits().GetFormatOptions(SpecTypeId.Length).GetUnitTypeId();
            TAG = "SplitSettingsTab";
            DisplayName = FramingLocalizationUtils.GetString("globalCaptionSpecialLayout", "Special Layout");
            BaseImagePath = @"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\Forms\PartConfiguration\Resources\Images\Tabs\SheathingLayout\";
            BaseImageName = "Sheathing_LayoutTree_Tab2";
            SetDefaultImages();
        }

        /// <summary>
        /// Passes straight through to the configuration with no conversion or check.
        /// </summary>
        public string ConfigurationName
        {
            get => _configuration.ConfigurationName;
            set => _configuration.ConfigurationName = value;
        }

        public double PanelWidth
        {
            // Example: with millimetres as the unit, a stored internal width of 4 feet reads as
            // 1219.2.
            get => UnitUtils.ConvertFromInternalUnits(_configuration.PanelWidth, _lengthUnit);
            set => _configuration.PanelWidth = ToInternalSize(value);
        }

        public double PanelHeight
        {
            get => UnitUtils.ConvertFromInternalUnits(_configuration.PanelHeight, _lengthUnit);
            set => _configuration.PanelHeight = ToInternalSize(value);
        }

        /// <summary>
        /// A size of zero or less, which the split refuses, is refused before the configuration can be saved.
        /// </summary>
        private double ToInternalSize(double value)
        {
            // Example: 1220 entered in millimetres passes this check and is stored as about 4.0026
            // feet. Entering 0 or -5 throws, and the stored size stays unchanged.
            if (value <= 0)
                throw new System.ArgumentException(FramingLocalizationUtils.GetString("messagePanelSizeNotPositive", "The panel width and height must be more than zero."));
            return UnitUtils.ConvertToInternalUnits(value, _lengthUnit);
        }

        public void RefreshTabImages(SheathingConfigurationVM settings)
        {

        }
    }
}
