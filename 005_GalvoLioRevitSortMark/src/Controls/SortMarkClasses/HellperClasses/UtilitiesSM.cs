using System.Windows.Forms;
using Tallenex.Mui;

namespace GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.HellperClasses
{
    public static class UtilitiesSM
    {
        /// <summary>
        /// Shows the text of the localization key to the user.
        /// </summary>
        public static void ShowMessage(string key)
        {
            MessageBox.Show(Localization.GetString(key), Localization.GetString("messageBoxCaptionMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }
}
