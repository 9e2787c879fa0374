using System.IO;
using System.Windows.Forms;
using System.Xml.Serialization;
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

    public static class FailureHandlingUtilities
    {
        /// <summary>
        /// Has the transaction hand its warnings and errors to the preprocessor when it commits.
        /// </summary>
        public static void SetFailureHandling(ref Transaction transaction, IFailuresPreprocessor failuresPreprocessor)
        {
            transaction.SetFailureHandlingOptions(transaction.GetFailureHandlingOptions().SetFailuresPreprocessor(failuresPreprocessor));
        }
    }

    public static class TransactionUtilities
    {
        /// <summary>
        /// Commits what the transaction did and starts it again.
        /// </summary>
        public static void CommitAndStartAgain(Transaction transaction)
        {
            if (transaction.GetStatus() == TransactionStatus.Started)
                transaction.Commit();
            transaction.Start();
        }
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

        public static void ShowMessage1(string text, MessageBoxIcon icon = MessageBoxIcon.Information)
        {
            ShowText(text, icon);
        }

        /// <summary>
        /// Shows the text, above all other windows when topMost, with a Help button when displayHelpButton.
        /// </summary>
        public static void ShowMessage1(string text, MessageBoxIcon icon, bool topMost, bool displayHelpButton)
        {
            if (displayHelpButton)
            {
                MessageBox.Show(text, ConfigAppDomain.GetComponentDisplayName(), MessageBoxButtons.OK, icon, MessageBoxDefaultButton.Button1, 0, true);
                return;
            }
            using (var owner = new Form { TopMost = topMost })
            {
                MessageBox.Show(owner, text, ConfigAppDomain.GetComponentDisplayName(), MessageBoxButtons.OK, icon);
            }
        }
    }
}

namespace GalvoLio.Revit.Extentions.Utilities
{
    public static class Serializer
    {
        /// <summary>
        /// The object as XML text (GalvoLio.Utilities.SerializationUtils.Serializer.DeserializeXml reads it back).
        /// </summary>
        public static string SerializeXml(object serializationObject)
        {
            using (var writer = new StringWriter())
            {
                new XmlSerializer(serializationObject.GetType()).Serialize(writer, serializationObject);
                return writer.ToString();
            }
        }
    }
}
