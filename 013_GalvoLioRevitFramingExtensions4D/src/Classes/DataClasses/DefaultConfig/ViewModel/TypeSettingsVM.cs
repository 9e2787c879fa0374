/*
 * Bundles five settable RuleParameterExtended properties into one plain holder with no logic of
 * its own; each property stays null until a caller assigns it.
 */
using GalvoLio.Revit.FramingExtensions4D.Forms.RP;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.ViewModel
{
    public class TypeSettingsVM
    {
        public RuleParameterExtended SelectedType { get; set; }
        public RuleParameterExtended Width { get; set; }
        public RuleParameterExtended Depth { get; set; }
        public RuleParameterExtended DepthByLayer { get; set; }
        public RuleParameterExtended UseForAll { get; set; }
    }
}
