/*
 * Lets Revit lines serve as keys in hashed collections, hashing the two endpoint strings joined in
 * order.
 */
using System.Collections.Generic;
using Autodesk.Revit.DB;

namespace GalvoLio.Geometry;

public class LineComparer : IEqualityComparer<Line>
{
    public bool Equals(Line x, Line y)
    {
        return LineUtils.AreLinesEqual(x, y);
    }

    public int GetHashCode(Line obj)
    {
        try
        {
            return (CurveUtils.GetEndPoint(obj, 0).ToString() + CurveUtils.GetEndPoint(obj, 1).ToString()).GetHashCode();
        }
        catch
        {}

        // Reached only when reading or formatting the endpoints throws; uses the line's own hash
        // instead.
        return obj.GetHashCode();
    }
}
