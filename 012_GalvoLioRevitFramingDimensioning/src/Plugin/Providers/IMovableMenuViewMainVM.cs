using System.Collections.Generic;

namespace GalvoLio.Revit.FramingDimensioning.Plugin.Providers
{
    /// <summary>
    /// The view model of a floating menu: its title and its buttons.
    /// </summary>
    public interface IMovableMenuViewMainVM
    {
        string Title { get; set; }

        IEnumerable<TaskAction> CreateTaskActions();
    }
}
