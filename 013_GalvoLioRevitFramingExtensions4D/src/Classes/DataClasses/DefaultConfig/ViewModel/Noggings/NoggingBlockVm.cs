using GalvoLio.Revit.FramingExtensions4D.Classes.Mark;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.ViewModel.Noggings
{
    /// <summary>
    /// The settings of one block of noggings; the blocks after the first are numbered 2, 3, ...
    /// </summary>
    public class NoggingBlockVm : IRuleParameterExtendedProvider
    {
        public string TAG { get; set; }
        public string GroupName { get; set; }
        public StudType StudsType { get; set; }
        public string DisplayName { get; set; }
        public int Index { get; set; }

        public string GetIndexString()
        {
            return Index < 1 ? "" : " " + (Index + 1);
        }
    }
}
