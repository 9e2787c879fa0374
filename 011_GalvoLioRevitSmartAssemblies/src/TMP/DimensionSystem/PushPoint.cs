/*
 * Finds the point from which a dimension line is pushed: the midpoint of the edge that lies
 * farthest along a search direction among the given faces' edges. If no cross vectors are given,
 * the view direction and the Z axis are used.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using GalvoLio.Geometry;
using ASTE = GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Edges;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem
{
    public static class PushPoint
    {
        static XYZ GetPointToPushDimensionLineFrom(ViewSection view, Transform t, List<Face> allFaces, XYZ findEdgeDirrection, XYZ defaultValue, XYZ crossWith = null, XYZ crossWithZResult = null)
        {
            try
            {
                var edges = allFaces.GetEdges();
                if (edges != null)
                {
                    Line l = GalvoLio.Geometry.LineUtils.NewLineUnbound(XYZ.Zero, findEdgeDirrection);
                    XYZ d = findEdgeDirrection;
                    if (crossWithZResult == null || crossWithZResult.IsAlmostEqualTo(XYZ.Zero))
                    {
                        crossWithZResult = view.ViewDirection;
                    }
                    if (crossWith == null || crossWith.IsAlmostEqualTo(XYZ.Zero))
                    {
                        crossWith = XYZ.BasisZ;
                    }
                    // With a transform, the directions and the search line are moved into local
                    // coordinates through its inverse. The edge's midpoint is then mapped back
                    // with the transform itself, so the result stays in the caller's coordinates.
                    if (t != null)
                    {
                        d = t.Inverse.OfVector(d);
                        crossWithZResult = t.Inverse.OfVector(crossWithZResult);
                        crossWith = t.Inverse.OfVector(crossWith);
                        l = GalvoLio.Geometry.LineUtils.NewLineUnbound(t.Inverse.OfPoint(XYZ.Zero), t.Inverse.OfVector(findEdgeDirrection));
                    }
                    // EdgeUtilities.GetMostDistantEdge chooses the edge. A null edge list, no edge
                    // found, or any exception returns defaultValue.
                    Edge edge = ASTE.EdgeUtilities.GetMostDistantEdge(view.Document, edges, d, crossWithZResult, crossWith, l);
                    if (edge != null)
                    {
                        XYZ middlePointOfDimensionLine = edge.AsCurve().GetMiddlePointOfCurve();
                        if (t != null)
                        {
                            middlePointOfDimensionLine = t.OfPoint(middlePointOfDimensionLine);
                        }
                        return middlePointOfDimensionLine;
                    }
                }
            }
            catch
            {
            }
            return defaultValue;
        }

    }
}
