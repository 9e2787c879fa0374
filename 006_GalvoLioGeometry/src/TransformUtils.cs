using Autodesk.Revit.DB;

namespace GalvoLio.Geometry;

/// <summary>
/// The axes of an assembly's views from the assembly's own axes (its gizmo), as Revit makes them: each view's
/// BasisX is its right, BasisY its up and BasisZ its direction towards the viewer.
/// </summary>
public static class TransformUtils
{
    public static Transform FromGizmoToFrontView(this Transform gizmo) => View(gizmo, gizmo.BasisX, gizmo.BasisZ);

    public static Transform FromGizmoToBackView(this Transform gizmo) => View(gizmo, gizmo.BasisX.Negate(), gizmo.BasisZ);

    public static Transform FromGizmoToTopView(this Transform gizmo) => View(gizmo, gizmo.BasisX, gizmo.BasisY);

    public static Transform FromGizmoToBottomView(this Transform gizmo) => View(gizmo, gizmo.BasisX, gizmo.BasisY.Negate());

    public static Transform FromGizmoToLeftView(this Transform gizmo) => View(gizmo, gizmo.BasisY.Negate(), gizmo.BasisZ);

    public static Transform FromGizmoToRightView(this Transform gizmo) => View(gizmo, gizmo.BasisY, gizmo.BasisZ);

    /// <summary>
    /// The right view seen from behind: left and right swap.
    /// </summary>
    public static Transform FromGizmoToRightFlippedView(this Transform gizmo) => View(gizmo, gizmo.BasisY.Negate(), gizmo.BasisZ);

    /// <summary>
    /// The second transform applied in the axes of the first.
    /// </summary>
    public static Transform TransformTransform(this Transform transform, Transform inner) => transform.Multiply(inner);

    /// <summary>
    /// True when the two have the same axes (where they stand aside).
    /// </summary>
    public static bool IsTwoTransformsEqual(this Transform transform, Transform other) =>
        transform.BasisX.IsAlmostEqualTo(other.BasisX) && transform.BasisY.IsAlmostEqualTo(other.BasisY) && transform.BasisZ.IsAlmostEqualTo(other.BasisZ);

    private static Transform View(Transform gizmo, XYZ right, XYZ up)
    {
        var result = Transform.Identity;
        result.Origin = gizmo.Origin;
        result.BasisX = right;
        result.BasisY = up;
        result.BasisZ = right.CrossProduct(up);
        return result;
    }
}
