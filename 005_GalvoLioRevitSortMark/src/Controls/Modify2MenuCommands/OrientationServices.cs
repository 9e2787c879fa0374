using System;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.Extentions.Common.Controls.Modify2MenuCommands
{
    public static class OrientationServices
    {
        private static readonly string[] Directions = { "N", "NE", "E", "SE", "S", "SW", "W", "NW" };

        /// <summary>
        /// Writes the compass direction the element faces (a family instance its facing, a wall its
        /// exterior), towards true north of the shared coordinates, into its text parameter. False when
        /// the element has no facing or no such parameter.
        /// </summary>
        public static bool SaveElementOrientation(Element element, string parameterName)
        {
            XYZ facing;
            if (element is FamilyInstance instance)
                facing = instance.FacingOrientation;
            else if (element is Wall wall)
                facing = wall.Orientation;
            else
                return false;

            var parameter = element.LookupParameter(parameterName);
            if (parameter == null || parameter.IsReadOnly || parameter.StorageType != StorageType.String)
                return false;

            var north = element.Document.ActiveProjectLocation.GetTotalTransform().Inverse.OfVector(facing);
            var degrees = Math.Atan2(north.X, north.Y) * 180 / Math.PI;
            var index = (int)Math.Round((degrees + 360) / 45) % 8;
            return parameter.Set(Directions[index]);
        }
    }
}
