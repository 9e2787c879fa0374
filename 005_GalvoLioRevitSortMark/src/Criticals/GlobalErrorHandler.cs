using System.Collections.Generic;
using System.Windows.Forms;

namespace GalvoLio.Criticals.Generic.MessageHandling
{
    /// <summary>
    /// Errors that keep the add-in from working, such as a failed start: while there are any, each
    /// command shows them and does nothing.
    /// </summary>
    public static class GlobalErrorHandler
    {
        public static List<string> Errors { get; } = new List<string>();

        public static bool HaveGlobalErrors()
        {
            if (Errors.Count == 0)
                return false;
            MessageBox.Show(string.Join("\n", Errors), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return true;
        }
    }
}
