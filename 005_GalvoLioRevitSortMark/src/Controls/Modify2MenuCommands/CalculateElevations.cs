using System.Collections.Generic;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.Extentions.Common.Controls.Modify2MenuCommands
{
    public static class CalculateElevations
    {
        /// <summary>
        /// Writes the elevation of each element's top or bottom into its length parameter: "T" and "B" the
        /// top and bottom in the shared coordinates, "PT" and "PB" in the project's. Elements without the
        /// parameter, or without geometry, are left as they are.
        /// </summary>
        public static void CalculateElevationss(string type, List<Element> elements, string parameterName, UIApplication uiApp)
        {
            var coordinates = new CalculateCoordinates(uiApp);
            foreach (var element in elements)
            {
                var parameter = element.LookupParameter(parameterName);
                var box = element.get_BoundingBox(null);
                if (parameter == null || parameter.IsReadOnly || parameter.StorageType != StorageType.Double || box == null)
                    continue;

                var point = type == "T" || type == "PT" ? box.Max : box.Min;
                if (type == "T" || type == "B")
                    point = coordinates.ToShared(point);
                parameter.Set(point.Z);
            }
        }
    }
}
