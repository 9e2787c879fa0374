using System.Globalization;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.Extentions.Common.Controls.Modify2MenuCommands
{
    /// <summary>
    /// The point of an element whose coordinates are written: the start, middle or end of its line, in the
    /// shared (survey) or the project coordinates. First is no point: it asks for one.
    /// </summary>
    public enum CurveCalculationtype
    {
        First,
        SharedStartPoint,
        SharedMiddlePoint,
        SharedEndPoint,
        ProjectStartPoint,
        ProjectMiddlePoint,
        ProjectEndPoint
    }

    /// <summary>
    /// The coordinates of a point of an element as text, in metres in a metric model and feet in an
    /// imperial one.
    /// </summary>
    public class CalculateCoordinates
    {
        private const double FeetToMetres = 0.3048;
        private readonly Document _document;

        public CalculateCoordinates(UIApplication uiApp)
        {
            _document = uiApp.ActiveUIDocument.Document;
        }

        /// <summary>
        /// The point in the shared coordinates, which the project location places and turns.
        /// </summary>
        public XYZ ToShared(XYZ point)
        {
            return _document.ActiveProjectLocation.GetTotalTransform().Inverse.OfPoint(point);
        }

        /// <summary>
        /// "X=…; Y=…; Z=…" of the element's point; an element placed at one point gives that point for
        /// any of the three, one without a location gives an empty text.
        /// </summary>
        public string CalculateCoordinatess(Element element, CurveCalculationtype type)
        {
            var point = GetPoint(element, type);
            if (point == null)
                return "";
            if (type == CurveCalculationtype.SharedStartPoint || type == CurveCalculationtype.SharedMiddlePoint || type == CurveCalculationtype.SharedEndPoint)
                point = ToShared(point);
            var factor = _document.DisplayUnitSystem == DisplayUnit.METRIC ? FeetToMetres : 1;
            return string.Format(CultureInfo.InvariantCulture, "X={0:0.000}; Y={1:0.000}; Z={2:0.000}", point.X * factor, point.Y * factor, point.Z * factor);
        }

        private static XYZ GetPoint(Element element, CurveCalculationtype type)
        {
            switch (element.Location)
            {
                case LocationPoint locationPoint:
                    return locationPoint.Point;
                case LocationCurve locationCurve:
                    var curve = locationCurve.Curve;
                    if (type == CurveCalculationtype.SharedStartPoint || type == CurveCalculationtype.ProjectStartPoint)
                        return curve.GetEndPoint(0);
                    if (type == CurveCalculationtype.SharedEndPoint || type == CurveCalculationtype.ProjectEndPoint)
                        return curve.GetEndPoint(1);
                    return curve.Evaluate(0.5, true);
                default:
                    return null;
            }
        }
    }
}
