using System.Diagnostics;
using System.Windows;
using System.Windows.Interop;

namespace GalvoLio.Common.UI
{
    public static class RevitOwnerWindowHandler
    {
        /// <summary>
        /// Makes Revit's main window the owner of the window, so that it stays in front of Revit and
        /// goes with it.
        /// </summary>
        public static void SetOwner(Window window)
        {
            new WindowInteropHelper(window).Owner = Process.GetCurrentProcess().MainWindowHandle;
        }
    }
}
