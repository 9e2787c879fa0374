using Autodesk.Revit.DB;

namespace GalvoLio.Geometry;

public static class LineUtils
{
    /// <summary>
    /// Bound lines are equal when their end points, in order, read the same as LineComparer hashes them;
    /// an unbound line is equal only to itself.
    /// </summary>
    public static bool AreLinesEqual(Line x, Line y)
    {
        if (ReferenceEquals(x, y))
            return true;
        if (x == null || y == null || !x.IsBound || !y.IsBound)
            return false;
        return CurveUtils.GetEndPoint(x, 0).ToString() == CurveUtils.GetEndPoint(y, 0).ToString()
            && CurveUtils.GetEndPoint(x, 1).ToString() == CurveUtils.GetEndPoint(y, 1).ToString();
    }

    /// <summary>
    /// The unbound line through the point in the direction.
    /// </summary>
    public static Line NewLineUnbound(XYZ origin, XYZ direction)
    {
        return Line.CreateUnbound(origin, direction);
    }
}
