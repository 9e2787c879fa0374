using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.Geometry;

public static class VectorUtils
{
    /// <summary>
    /// The way the element faces: a family instance's facing, a wall's exterior side, else square to its line, or Y.
    /// </summary>
    public static XYZ CalculateFacingOrientation(Element element)
    {
        switch (element)
        {
            case FamilyInstance instance:
                return instance.FacingOrientation;
            case Wall wall:
                return wall.Orientation;
        }
        if (element?.Location is LocationCurve curve && curve.Curve is Line line && Math.Abs(line.Direction.Z) < 1 - 1e-9)
            return XYZ.BasisZ.CrossProduct(line.Direction).Normalize();
        return XYZ.BasisY;
    }

    /// <summary>
    /// The part of the vector that lies in the plane.
    /// </summary>
    public static XYZ GetVectorOnPlane(XYZ vector, Plane plane)
    {
        return vector - plane.Normal * vector.DotProduct(plane.Normal);
    }

    /// <summary>
    /// The two point the same way or opposite ways.
    /// </summary>
    public static bool IsVectorsEqualAnySide(XYZ a, XYZ b)
    {
        return a.IsVectorsEqual(b) || a.IsVectorsEqual(b.Negate());
    }

    public static bool IsVectorsEqual(this XYZ a, XYZ b)
    {
        return !a.IsZeroLength() && !b.IsZeroLength() && a.Normalize().IsAlmostEqualTo(b.Normalize());
    }

    /// <summary>
    /// As IsVectorsEqualAnySide, comparing the tips of the unit vectors within the tolerance.
    /// </summary>
    public static bool IsVectorsEqualAnySideByPointCompare(XYZ a, XYZ b, double tolerance)
    {
        XYZ u = a.Normalize(), v = b.Normalize();
        return u.DistanceTo(v) < tolerance || u.DistanceTo(v.Negate()) < tolerance;
    }
}

public static class XYZExtensions
{
    public static bool IsVectorsEqualAnySideByPointCompare(this XYZ a, XYZ b)
    {
        return VectorUtils.IsVectorsEqualAnySideByPointCompare(a, b, 1e-6);
    }
}

public static class PlaneUtils
{
    public static Plane NewPlane(XYZ normal, XYZ origin)
    {
        return Plane.CreateByNormalAndOrigin(normal, origin);
    }
}

public static class ProjectionUtils
{
    /// <summary>
    /// The point's foot on the line (bound or not).
    /// </summary>
    public static XYZ GetPointProjected(Line line, XYZ point)
    {
        XYZ origin = line.IsBound ? line.GetEndPoint(0) : line.Origin;
        return origin + line.Direction * (point - origin).DotProduct(line.Direction);
    }

    public static XYZ PointProjectionOnPlane(Plane plane, XYZ point)
    {
        return point - plane.Normal * (point - plane.Origin).DotProduct(plane.Normal);
    }
}

public static class PointUtils
{
    public static XYZ GetMiddlePoint(XYZ a, XYZ b)
    {
        return (a + b) / 2;
    }
}

public static class IntersectionUtils
{
    /// <summary>
    /// Where the two lines (taken as unbound) cross; null when they are parallel or pass each other.
    /// </summary>
    public static XYZ GetCurvesIntersectionPoint(Line a, Line b)
    {
        XYZ p = a.IsBound ? a.GetEndPoint(0) : a.Origin, q = b.IsBound ? b.GetEndPoint(0) : b.Origin;
        XYZ cross = a.Direction.CrossProduct(b.Direction);
        if (cross.IsZeroLength())
            return null;
        double t = (q - p).CrossProduct(b.Direction).DotProduct(cross) / cross.DotProduct(cross);
        XYZ point = p + a.Direction * t;
        return ProjectionUtils.GetPointProjected(b, point).IsAlmostEqualTo(point) ? point : null;
    }
}

public static class EdgeUtils
{
    /// <summary>
    /// The middle of the loop's corners; isSlantwise tells whether an edge of the loop runs off the face's axes.
    /// </summary>
    public static XYZ GetEdgeArrayCenter(EdgeArray edges, Face face, ref bool isSlantwise)
    {
        var points = edges.Cast<Edge>().Select(x => x.AsCurve().GetEndPoint(0)).ToList();
        if (face is PlanarFace planar)
            isSlantwise = edges.Cast<Edge>().Any(x =>
            {
                XYZ d = x.AsCurve().GetEndPoint(1) - x.AsCurve().GetEndPoint(0);
                return !VectorUtils.IsVectorsEqualAnySide(d, planar.XVector) && !VectorUtils.IsVectorsEqualAnySide(d, planar.YVector);
            });
        return points.Aggregate(XYZ.Zero, (s, p) => s + p) / Math.Max(1, points.Count);
    }
}

public static class SolidUtilities
{
    /// <summary>
    /// True when the element's solid has faces beside the six of its box (a cut, notch or hole).
    /// </summary>
    public static bool IsElementCutted(Element element)
    {
        var solid = element.get_Geometry(new Options())?.OfType<Solid>().FirstOrDefault();
        return solid != null && solid.Faces.Count() > 6;
    }
}

public static class FaceUtils
{
    /// <summary>
    /// The planar faces whose (transformed) normal is the direction or its opposite, ordered along the direction.
    /// </summary>
    public static List<PlanarFace> FindPlannarFacesByDirection(Document doc, ref XYZ searchDirection, Transform t, List<Face> faces)
    {
        XYZ direction = searchDirection;
        var transform = t ?? Transform.Identity;
        return faces.OfType<PlanarFace>().Where(x => VectorUtils.IsVectorsEqualAnySide(transform.OfVector(x.FaceNormal), direction))
            .OrderBy(x => transform.OfPoint(x.Origin).DotProduct(direction)).ToList();
    }

    public static List<Edge> GetEdges(this List<Face> faces)
    {
        var result = new List<Edge>();
        foreach (var face in faces)
            foreach (EdgeArray loop in face.EdgeLoops)
                foreach (Edge edge in loop)
                    if (!result.Contains(edge))
                        result.Add(edge);
        return result;
    }

    public static XYZ GetFaceCenter(Face face)
    {
        BoundingBoxUV box = face.GetBoundingBox();
        return face.Evaluate(new UV((box.Min.U + box.Max.U) / 2, (box.Min.V + box.Max.V) / 2));
    }

    /// <summary>
    /// The faces of the element's solids and the transform that maps them into the model: the solids given directly
    /// (the identity), else those of its symbol inside a GeometryInstance, with the instance's transform.
    /// </summary>
    public static List<Face> GetFacesAll(Element element, ref Transform transform, bool includeNonVisible, bool computeReferences)
    {
        transform = Transform.Identity;
        var geometry = element.get_Geometry(new Options { ComputeReferences = computeReferences, IncludeNonVisibleObjects = includeNonVisible })?.ToList() ?? new List<GeometryObject>();
        var solids = geometry.OfType<Solid>().Where(x => x.Faces.Any()).ToList();
        var instance = geometry.OfType<GeometryInstance>().FirstOrDefault();
        if (solids.Count == 0 && instance != null)
        {
            transform = instance.Transform;
            solids = instance.GetSymbolGeometry().OfType<Solid>().ToList();
        }
        return solids.SelectMany(x => x.Faces).ToList();
    }

    /// <summary>
    /// True when the face looks the given way: of the direction, the cross direction and the one square to both, the
    /// direction is the nearest to the face's (transformed) normal.
    /// </summary>
    public static bool IsTopFace(PlanarFace face, XYZ direction, XYZ normal, XYZ cross, Transform transform)
    {
        XYZ n = (transform ?? Transform.Identity).OfVector(face.FaceNormal).Normalize();
        XYZ third = direction.CrossProduct(cross);
        double along = n.DotProduct(direction.Normalize());
        return along > 0 && along >= Math.Abs(n.DotProduct(cross.Normalize())) && (third.IsZeroLength() || along >= Math.Abs(n.DotProduct(third.Normalize())));
    }
}
