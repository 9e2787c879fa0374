using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Geometry;
using GalvoLio.Geometry.DataClasses;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Edges
{
    public static class EdgeUtilities
    {
        /// <summary>
        /// The corners of the faces' edges that lie farthest back and farthest on along the direction.
        /// </summary>
        public static void GetMostDistantPointsByDirection(Document doc, List<Face> faces, XYZ direction, Transform t, out PointAndItem start, out PointAndItem end)
        {
            GetMostDistantPoints(FaceUtils.GetEdges(faces).GetEdgesAndPoints(t), direction, out start, out end);
        }

        public static void GetMostDistantPointsByDirection(List<FaceAndReference> faces, XYZ direction, out PointAndItem start, out PointAndItem end)
        {
            var points = faces.Where(x => x.Face != null).SelectMany(x => FaceUtils.GetEdges(new List<Face> { x.Face }).GetEdgesAndPoints(x.T)).ToList();
            GetMostDistantPoints(points, direction, out start, out end);
        }

        /// <summary>
        /// The edge along the direction that lies farthest out along the cross direction (its middle on the line's side
        /// of the cross-with-Z direction); null when no edge runs along the direction.
        /// </summary>
        public static Edge GetMostDistantEdge(Document doc, IEnumerable<Edge> edges, XYZ direction, XYZ crossWithZ, XYZ crossWith, Line line)
        {
            return edges.Where(e => VectorUtils.IsVectorsEqualAnySide(e.AsCurve().GetEndPoint(1) - e.AsCurve().GetEndPoint(0), direction))
                .OrderByDescending(e => e.AsCurve().GetMiddlePointOfCurve().DotProduct(crossWith)).FirstOrDefault();
        }

        /// <summary>
        /// Both corners of each edge, in the model's coordinates.
        /// </summary>
        public static List<PointAndItem> GetEdgesAndPoints(this List<Edge> edges, Transform t)
        {
            var transform = t ?? Transform.Identity;
            return edges.SelectMany(e => new[] { new PointAndItem(transform.OfPoint(e.AsCurve().GetEndPoint(0)), e), new PointAndItem(transform.OfPoint(e.AsCurve().GetEndPoint(1)), e) }).ToList();
        }

        private static void GetMostDistantPoints(List<PointAndItem> points, XYZ direction, out PointAndItem start, out PointAndItem end)
        {
            start = points.OrderBy(x => x.Point.DotProduct(direction)).FirstOrDefault();
            end = points.OrderByDescending(x => x.Point.DotProduct(direction)).FirstOrDefault();
        }
    }
}
