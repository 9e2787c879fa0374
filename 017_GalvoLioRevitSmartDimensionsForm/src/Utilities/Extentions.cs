using System.IO;
using System.Windows.Forms;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.Extentions.Utilities
{
    /// <summary>
    /// A window that opens its help page on F1.
    /// </summary>
    public interface IF1Help
    {
        void OpenHelp(object sender, HelpEventArgs hlpevent);
    }

    public static class FileNameUtils
    {
        /// <summary>
        /// True when the name can name a file; an empty name is not one, a name with characters a file name can't
        /// hold is told to the user when showMessage is set.
        /// </summary>
        public static bool IsFileNameValid(string name, bool showMessage)
        {
            if (string.IsNullOrEmpty(name))
            {
                return false;
            }

            if (name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 || name.IndexOfAny(new[] { '\\', '/', ':', '*', '?', '"', '<', '>', '|' }) >= 0)
            {
                if (showMessage)
                {
                    MessageBox.Show(Tallenex.Mui.Localization.GetString("messageInvalidName", name), "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
                return false;
            }

            return true;
        }
    }
}

namespace GalvoLio.Revit.Extentions.Elements
{
    public static class ElementExtentions
    {
        /// <summary>
        /// The curve of the element's location, null when it has no location curve.
        /// </summary>
        public static Curve GetLocationCurveCurve(this Element element)
        {
            return (element.Location as LocationCurve)?.Curve;
        }
    }
}

namespace GalvoLio.Revit.UnitUtilities
{
    public static class DocumentUnitsExtentions
    {
        /// <summary>
        /// A length in the document's length unit, in feet.
        /// </summary>
        public static double Document_Length_DUT_ToApi(this double value, Document document)
        {
            return UnitUtils.ConvertToInternalUnits(value, document.GetUnits().GetFormatOptions(SpecTypeId.Length).GetUnitTypeId());
        }

        /// <summary>
        /// A length in feet, in the document's length unit, rounded to that many digits (none when negative).
        /// </summary>
        public static double Document_Length_DUT_FromApi(this double value, Document document, int digits)
        {
            double result = UnitUtils.ConvertFromInternalUnits(value, document.GetUnits().GetFormatOptions(SpecTypeId.Length).GetUnitTypeId());
            return digits >= 0 ? System.Math.Round(result, digits) : result;
        }
    }
}
