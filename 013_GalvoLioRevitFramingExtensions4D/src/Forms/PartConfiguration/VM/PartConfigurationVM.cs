using System.Xml.Serialization;
using GalvoLio.Repository.Configuration;
using GalvoLio.Revit.FramingExtensions4D.Classes.Parts.Split.Modify;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM
{
    /// <summary>
    /// A part configuration: the size of the panels parts are split into, in feet.
    /// </summary>
    public class PartConfigurationVM : IConfigurationItem
    {
        public string ConfigurationName { get; set; } = "Default";
        public double PanelWidth { get; set; } = 4;
        public double PanelHeight { get; set; } = 8;

        /// <summary>
        /// What the window shows when the configuration is modified for one layer.
        /// </summary>
        [XmlIgnore]
        public VisibilitySettings Visibility { get; set; }

        public class VisibilitySettings
        {
            public VisibilitySettings(PartLayerMetadata partLayerMetadata)
            {
                PartLayerMetadata = partLayerMetadata;
            }

            public PartLayerMetadata PartLayerMetadata { get; }
        }
    }
}
