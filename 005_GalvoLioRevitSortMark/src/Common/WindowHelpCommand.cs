using System.Windows;
using System.Windows.Input;
using GalvoLio.Utilities.WebUtils;

namespace GalvoLio.Wpf.Extensions.Base
{
    public static class WindowHelpCommand
    {
        /// <summary>
        /// F1 in the window opens the help page.
        /// </summary>
        public static void SetWindowHelpCommand(Window window, string helpUrl)
        {
            window.CommandBindings.Add(new CommandBinding(ApplicationCommands.Help, (sender, args) => HttpLinkLauncher.OpenLink(helpUrl)));
        }
    }
}
