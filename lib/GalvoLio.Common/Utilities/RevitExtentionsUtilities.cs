using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.Extentions.Utilities
{
    /// <summary>
    /// The application a command runs in, for the code that is not handed it.
    /// </summary>
    public static class CommonUiApplication
    {
        public static UIApplication Application { get; set; }
    }

    public static class SubTransactionUtilities
    {
        public static void RollBack(SubTransaction subTransaction)
        {
            if (subTransaction != null && subTransaction.GetStatus() == TransactionStatus.Started)
                subTransaction.RollBack();
        }
    }

    public static class MessageBoxUtilities
    {
        public static void ShowText(string text, MessageBoxIcon icon)
        {
            MessageBox.Show(text, ConfigAppDomain.GetComponentDisplayName(), MessageBoxButtons.OK, icon);
        }

        public static void ShowMessage1(string text, MessageBoxIcon icon)
        {
            ShowText(text, icon);
        }
    }
}
