using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using GalvoLio.Common.UI;

namespace GalvoLio.CommonControls.UI.TreeConfiguration.Classes
{
    public static class TreeConfigWindowHelper
    {
        /// <summary>
        /// Gives the window the template by which a tab without one of its own shows its caption in its page.
        /// </summary>
        public static void SetTemplateDictionaries(Window window)
        {
            var caption = new FrameworkElementFactory(typeof(TextBlock));
            caption.SetBinding(TextBlock.TextProperty, new System.Windows.Data.Binding("DisplayName"));
            window.Resources.Add(new DataTemplateKey(typeof(TreeViewTabProviderBase)), new DataTemplate(typeof(TreeViewTabProviderBase)) { VisualTree = caption });
        }
    }

    /// <summary>
    /// Whether a modeless command's window is open; a command started meanwhile can tell.
    /// </summary>
    public static class ModlessCommandState
    {
        public static bool Active;
    }

    /// <summary>
    /// Shows a configuration window modeless, owned by Revit's window; a window of the same id that is open
    /// already is brought forward instead (a re-run).
    /// </summary>
    public class RunModeManager
    {
        private static readonly HashSet<string> Running = new HashSet<string>();

        public bool? Show(Window window, string guid, out bool reRun)
        {
            reRun = Running.Contains(guid);
            if (reRun)
            {
                window.Activate();
                return true;
            }
            Running.Add(guid);
            window.Closed += (sender, e) => Running.Remove(guid);
            RevitOwnerWindowHandler.SetOwner(window);
            window.Show();
            return true;
        }
    }
}
