using System;
using System.Windows.Forms;

namespace GalvoLio.LoggingUtility.ExceptionHandlingForms
{
    /// <summary>
    /// Tells the user of an error that stopped a command, with its details.
    /// </summary>
    public static class ExceptionHandler
    {
        public static void Show(Exception exception)
        {
            MessageBox.Show(exception.ToString(), exception.Message, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }
}
