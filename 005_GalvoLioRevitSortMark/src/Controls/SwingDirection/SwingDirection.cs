using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Tallenex.Mui;

namespace GalvoLio.Revit.Extentions.Common.Controls.SwingDirection
{
    public static class SwingDirection
    {
        /// <summary>
        /// Writes into the text parameter of each family instance of the category (or of the elements
        /// given) which way it swings, "Left" or "Right" as its hand turns from its facing; with
        /// handFlipOrientation, the caption of whether its hand or facing is flipped or it is mirrored.
        /// The elements written are handed back; false when none could be. Without an open
        /// transaction it opens one of its own, named operationTransactionGroupName.
        /// </summary>
        public static bool Write(Document document, Category category, string parameterName, ref List<Element> processedElements,
            string notFlippedCaption, string flippedCaption, bool handFlipOrientation, string operationTransactionGroupName = null, bool showMessage = false)
        {
            var elements = processedElements ?? new FilteredElementCollector(document).OfCategory(category.BuiltInCategory).WhereElementIsNotElementType().ToList();
            var written = new List<Element>();
            var transaction = document.IsModifiable ? null : new Transaction(document, operationTransactionGroupName);
            transaction?.Start();
            foreach (var instance in elements.OfType<FamilyInstance>())
            {
                var parameter = instance.LookupParameter(parameterName);
                if (parameter == null || parameter.IsReadOnly || parameter.StorageType != StorageType.String)
                    continue;

                string value;
                if (handFlipOrientation)
                    value = instance.HandFlipped || instance.FacingFlipped || instance.Mirrored ? flippedCaption : notFlippedCaption;
                else
                    value = instance.HandOrientation.CrossProduct(instance.FacingOrientation).Z > 0
                        ? Localization.GetString("globalCaptionSwingLeft")
                        : Localization.GetString("globalCaptionSwingRight");
                parameter.Set(value);
                written.Add(instance);
            }
            transaction?.Commit();

            processedElements = written;
            if (written.Count == 0 && showMessage)
                MessageBox.Show(Localization.GetString("messageNoProceededElements", "0", category.Name), Localization.GetString("messageBoxCaptionMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information);
            return written.Count > 0;
        }
    }
}
