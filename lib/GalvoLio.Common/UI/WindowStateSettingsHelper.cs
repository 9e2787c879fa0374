using System.Windows;

namespace GalvoLio.Common.UI
{
    public static class WindowStateSettingsHelper
    {
        /// <summary>
        /// Keeps the window's state, size and position in the file from one opening to the next.
        /// </summary>
        public static void SetWindowStatePersister(string fileName, Window window)
        {
            ConfigurabelWindowSettingsAutomatic.BindWindowSettingsToFile(window, fileName);
        }
    }
}
