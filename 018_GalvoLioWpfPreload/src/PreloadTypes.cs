// The types of the product's WPF libraries that the preloader creates to load them.
namespace GalvoLio.Wpf.Common
{
    /// <summary>
    /// Marks this assembly for the preloader.
    /// </summary>
    public class Preload
    {
    }
}

namespace Ac.WpfControls
{
    /// <summary>
    /// The integer up-down box of the WPF controls.
    /// </summary>
    public class IntegerUpDown : System.Windows.Controls.Control
    {
    }
}

namespace GalvoLio.TreeListViewControl.TreeListViewCustom
{
    /// <summary>
    /// The text-changed behaviour of the tree list view's cells.
    /// </summary>
    public class TextChangedBehavior
    {
    }
}

namespace GalvoLio.HelpWindow.ToolTipModlessWindow
{
    /// <summary>
    /// An entry of the modeless help window.
    /// </summary>
    public class HelpItem
    {
    }
}
