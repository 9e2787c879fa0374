/*
 * A plain container of four settable Revit points, one for each extreme direction; it computes
 * nothing.
 */
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.SmartAssemblies.TMP.Cache
{
    public class MinAndMaxPoints
    {
        public XYZ MostLeft { get; set; }
        public XYZ MostRight { get; set; }
        public XYZ MostTop { get; set; }
        public XYZ MostBottom { get; set; }
    }
}
