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

    public static Line NewLineBound(XYZ start, XYZ end)
    {
        return Line.CreateBound(start, end);
    }

    /// <summary>
    /// The bound line stretched along itself so that it reaches the point's foot on it.
    /// </summary>
    public static Line LengthenLineToPoint(Line line, XYZ point)
    {
        XYZ start = line.GetEndPoint(0), end = line.GetEndPoint(1);
        double t = (point - start).DotProduct(line.Direction);
        if (t < 0)
            return Line.CreateBound(start + line.Direction * t, end);
        if (t > line.Length)
            return Line.CreateBound(start, start + line.Direction * t);
        return line;
    }
}
