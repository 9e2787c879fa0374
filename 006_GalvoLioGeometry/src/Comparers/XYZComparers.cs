using System;
using System.Collections.Generic;
using Autodesk.Revit.DB;

namespace GalvoLio.Geometry.Comparers;

/// <summary>
/// Orders points along a direction (descending reverses it).
/// </summary>
public class XYZ_ByDirectionComparer : IComparer<XYZ>
{
    private readonly XYZ _direction;
    private readonly bool _descending;

    public XYZ_ByDirectionComparer(XYZ direction, bool descending)
    {
        _direction = direction;
        _descending = descending;
    }

    public int Compare(XYZ x, XYZ y)
    {
        int result = x.DotProduct(_direction).CompareTo(y.DotProduct(_direction));
        return _descending ? -result : result;
    }
}

/// <summary>
/// Points within Revit's tolerance of each other are equal.
/// </summary>
public class PointEqualityComparer : IEqualityComparer<XYZ>
{
    public bool Equals(XYZ x, XYZ y) => x != null && y != null && x.IsAlmostEqualTo(y);

    public int GetHashCode(XYZ obj) => Math.Round(obj.X, 4).GetHashCode() ^ Math.Round(obj.Y, 4).GetHashCode() ^ Math.Round(obj.Z, 4).GetHashCode();
}
