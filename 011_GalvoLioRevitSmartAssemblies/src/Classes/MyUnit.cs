using System;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.UnitUtilities
{
    public static class MyUnit
    {
        /// <summary>
        /// A length (feet) in the model's display units, rounded: whole millimetres in a metric model, sixteenths of
        /// an inch in an imperial one.
        /// </summary>
        public static double CovertFromApiWithRoundingLengthOnly(double value, Document doc)
        {
            return doc.DisplayUnitSystem == DisplayUnit.METRIC ? Math.Round(value * 304.8) : Math.Round(value * 12 * 16) / 16;
        }
    }
}
