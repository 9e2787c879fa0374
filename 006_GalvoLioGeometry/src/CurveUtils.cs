/*
 * Reads a curve's end point by index, and the point at its normalized parameter 0.5.
 */
using Autodesk.Revit.DB;

namespace GalvoLio.Geometry;

public static class CurveUtils
{
    public static XYZ GetEndPoint(Curve curve, int index)
    {
        return curve.GetEndPoint(index);
    }

    public static XYZ GetMiddlePointOfCurve(this Curve curve)
    {
        return curve.Evaluate(0.5, true);
    }
}
