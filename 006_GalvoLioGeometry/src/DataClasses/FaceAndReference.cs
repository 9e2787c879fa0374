using Autodesk.Revit.DB;

namespace GalvoLio.Geometry.DataClasses;

/// <summary>
/// A point on an edge, with the edge.
/// </summary>
public class PointAndItem
{
    public PointAndItem(XYZ point, Edge item)
    {
        Point = point;
        Item = item;
    }

    public XYZ Point { get; }
    public Edge Item { get; }

    /// <summary>
    /// The edge's direction, in the coordinates the transform gives.
    /// </summary>
    public XYZ GetVector(Transform t)
    {
        var curve = Item.AsCurve();
        var direction = (curve.GetEndPoint(1) - curve.GetEndPoint(0)).Normalize();
        return t == null ? direction : t.OfVector(direction);
    }
}

/// <summary>
/// A face of an element's geometry (or an edge, given by its reference), with the transform from the geometry's
/// coordinates to the model's.
/// </summary>
public class FaceAndReference
{
    public FaceAndReference(Face face, Transform t)
    {
        Face = face;
        T = t ?? Transform.Identity;
        Reference = face?.Reference;
    }

    public FaceAndReference(Reference reference, PointAndItem edge, Transform t)
    {
        Reference = reference;
        Edge = edge;
        T = t ?? Transform.Identity;
    }

    public Face Face { get; }
    public Transform T { get; }
    public Reference Reference { get; }

    /// <summary>
    /// The edge the face is reached by (or the edge itself), and the edge it joins its first neighbour at.
    /// </summary>
    public PointAndItem Edge { get; set; }
    public PointAndItem Edge0 { get; set; }

    /// <summary>
    /// The stable representation of the edge the face was reached by.
    /// </summary>
    public string EdgeJoinStableRepresentation { get; set; } = "";

    public XYZ GetNormalNotTransformed() => (Face as PlanarFace)?.FaceNormal;

    public XYZ GetNormal() => T.OfVector(GetNormalNotTransformed());

    public XYZ GetOrigin() => T.OfPoint(((PlanarFace)Face).Origin);

    public bool IsEqualTo(FaceAndReference other, Document doc) => other != null && IsEqualTo(other.Face, doc);

    /// <summary>
    /// The same face of the same element (by their stable references).
    /// </summary>
    public bool IsEqualTo(Face face, Document doc)
    {
        if (face == null || Face == null)
            return false;
        if (ReferenceEquals(face, Face))
            return true;
        return face.Reference != null && Face.Reference != null
            && face.Reference.ConvertToStableRepresentation(doc) == Face.Reference.ConvertToStableRepresentation(doc);
    }
}
