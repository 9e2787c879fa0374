using System.Collections.Generic;
using Autodesk.Revit.DB;
using Xunit;

namespace GalvoLio.Geometry.Tests;

public class LineComparerTests
{
    [Fact]
    public void EqualLinesMergeInAHashSet()
    {
        var lines = new HashSet<Line>(new LineComparer())
        {
            Line.CreateBound(new XYZ(0, 0, 0), new XYZ(10, 0, 0)),
            Line.CreateBound(new XYZ(0, 0, 0), new XYZ(10, 0, 0)),
            Line.CreateBound(new XYZ(10, 0, 0), new XYZ(0, 0, 0)),
            Line.CreateBound(new XYZ(0, 0, 0), new XYZ(10, 1, 0)),
        };

        Assert.Equal(3, lines.Count);
    }

    [Fact]
    public void UnboundLinesFallBackToTheirOwnIdentity()
    {
        var comparer = new LineComparer();
        var line = Line.CreateUnbound(XYZ.Zero, XYZ.BasisX);

        Assert.True(comparer.Equals(line, line));
        Assert.False(comparer.Equals(line, Line.CreateUnbound(XYZ.Zero, XYZ.BasisX)));
        Assert.Equal(line.GetHashCode(), comparer.GetHashCode(line));
    }
}
