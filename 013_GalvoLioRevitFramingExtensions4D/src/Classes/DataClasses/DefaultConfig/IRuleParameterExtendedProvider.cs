using System.Collections.Generic;
using GalvoLio.Revit.FramingExtensions4D.Classes.Mark;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig
{
    /// <summary>
    /// A tab of a framing configuration node: the settings of one kind of member.
    /// </summary>
    public interface IRuleParameterExtendedProvider
    {
        string TAG { get; }
        string GroupName { get; }
        StudType StudsType { get; }
        string DisplayName { get; set; }
    }

    /// <summary>
    /// A node of the framing configuration tree, with its tabs.
    /// </summary>
    public class NameIRuleParameterProviderExtended
    {
        public string TAG { get; set; }
        public string Name { get; set; }
        public string ImageResourceName { get; set; }
        public bool IsVisible { get; set; } = true;
        public List<IRuleParameterExtendedProvider> RuleParamProvider { get; set; } = new List<IRuleParameterExtendedProvider>();
    }
}
