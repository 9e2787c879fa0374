using System.Collections.Generic;
using GalvoLio.Revit.FramingExtensions4D.Classes.Mark;
using GalvoLio.Revit.FramingExtensions4D.Forms.RP;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.ViewModel.Openings
{
    /// <summary>
    /// The settings of an opening's framing, whose parameters may hold the tabs of the opening's own members.
    /// </summary>
    public class DoubleTabOpeningRuleParameterProviderBase : IRuleParameterExtendedProvider
    {
        public string TAG { get; set; }
        public string GroupName { get; set; }
        public StudType StudsType { get; set; }
        public string DisplayName { get; set; }
        public List<RuleParameterExtended> RuleParameters { get; set; } = new List<RuleParameterExtended>();
    }
}
