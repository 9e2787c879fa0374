using System.Windows;

namespace GalvoLio.CommonControls.UI.DialogService
{
    /// <summary>
    /// Tells the user of a window's view model something, in a message box.
    /// </summary>
    public class MessageDialogService
    {
        public void ShowMessage(string message, string title)
        {
            MessageBox.Show(message, title, MessageBoxButton.OK, MessageBoxImage.Information);
        }
    }
}
