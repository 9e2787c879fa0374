/*
 * Builds the left, right, bottom and top points of a group of elements once, when the object is
 * constructed, and then answers requests for the pair of points at the ends of a view direction.
 * The points are edge endpoints of the non-rebar elements plus edge points of the faces held by
 * the ElementCutsParser. They are deduplicated and sorted once along the view's RightDirection and
 * once along its UpDirection. GetMostDistantPoints only reads this cached result and maps a
 * direction onto two of its four points.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using GalvoLio.ElementUtils;
using GalvoLio.ElementUtils.GeometryUtils;
using GalvoLio.Geometry;
using GalvoLio.Geometry.Comparers;
using GalvoLio.Geometry.DataClasses;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Edges;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.GeometryParsing;
using GalvoLio.Utilities;
using System.Collections.Generic;
using System.Linq;

namespace GalvoLio.Revit.SmartAssemblies.TMP.Cache
{
    public class SmartAssmebliesMostDistantPointsInViewCache
    {
        private readonly ElementCutsParser _cp;
        private readonly List<Element> _elements;
        private readonly View _view;
        /// <summary>
        /// Filled once in the constructor and never recomputed, so later changes to the elements or
        /// the view are not reflected.
        /// </summary>
        private MinAndMaxPoints _cachedPoints;

        public SmartAssmebliesMostDistantPointsInViewCache(
            List<Element> elements,
            View view,
            ElementCutsParser cp)
        {
            _elements = elements;
            _view = view;
            _cp = cp;
            // Must run after the three fields are assigned, because the calculation reads all of
            // them.
            _cachedPoints = CalculateMostDistantPoints();
        }

        private MinAndMaxPoints CalculateMostDistantPoints()
        {
            var result = new MinAndMaxPoints();
            try
            {
                var allFaces = _cp.h.Faces;
                // The comparer merges points that count as equal, so an endpoint shared by several
                // edges is kept once.
                var allPoints = new HashSet<XYZ>(new PointEqualityComparer());

                foreach (var element in _elements)
                {
                    try
                    {
                        if (element is not Rebar && element is not RebarInSystem)
                        {
                            // Edges are taken as curves in this view; the filter drops items whose
                            // BUILD_IN_PLACE value reads true.
                            var edges = element.GetEdgesAsCurves(
                                _view,
                                x => !x.GetParameterValueInstaceOrTypeBooleanNotNulable(GLOBAL_PARAMETERS.BUILD_IN_PLACE));
                            foreach (var p in GetEndPoints(edges))
                            {
                                allPoints.Add(p);
                            }
                        }
                    }
                    catch
                    {
                    }
                }

                // Edges of the parser's faces are added as well, placed using the parser's
                // transform T.
                var edges2 = FaceUtils.GetEdges(allFaces);
                var edgesAndPoints = edges2.GetEdgesAndPoints(_cp.h.T);
                foreach (var p in edgesAndPoints)
                    allPoints.Add(p.Point);
                var pointsInList = allPoints.ToList();
                // With no points at all, FirstOrDefault and LastOrDefault leave MostLeft and
                // MostRight null.
                pointsInList.Sort(new XYZ_ByDirectionComparer(_view.RightDirection, false));
                result = new MinAndMaxPoints
                {
                    MostLeft = pointsInList.FirstOrDefault(),                    
                    MostRight = pointsInList.LastOrDefault()
                };
                // The same list is re-sorted for the vertical pair; if something throws before
                // this point, result keeps only what was already assigned.
                pointsInList.Sort(new XYZ_ByDirectionComparer(_view.UpDirection, false));
                result.MostBottom = pointsInList.FirstOrDefault();                
                result.MostTop = pointsInList.LastOrDefault();
            }
            catch
            {
            }

            return result;
        }


        /// <summary>
        /// Unbound curves and null entries are skipped; each remaining curve adds its start and
        /// then its end, so three bound curves give six points. A null or empty list gives an empty
        /// list.
        /// </summary>
        public static List<XYZ> GetEndPoints(List<Curve> curves)
        {
            var allpoints = new List<XYZ>();
            if (!curves.IsNullOrEmptyIList())
            {
                foreach (var c in curves)
                {
                    if (c is not null && c.IsBound)
                    {
                        allpoints.Add(c.GetEndPoint(0));
                        allpoints.Add(c.GetEndPoint(1));
                    }
                }
            }

            return allpoints;
        }

        /// <summary>
        /// The first output is the cached point at the end that direction points to, and the second
        /// output is the point at the opposite end. For example, the negated RightDirection gives
        /// MostLeft and then MostRight.
        /// </summary>
        public void GetMostDistantPoints(XYZ direction, out XYZ pushDimensionFromPoint,
            out XYZ pushDimensionFromPoint2)
        {
            pushDimensionFromPoint = null;
            pushDimensionFromPoint2 = null;
            try
            {
                // The four checks are separate ifs; a direction that matches none of them leaves
                // both outputs null.
                if (_view.RightDirection.Negate().IsVectorsEqual(direction))
                {
                    pushDimensionFromPoint = _cachedPoints.MostLeft;
                    pushDimensionFromPoint2 = _cachedPoints.MostRight;
                }

                if (_view.RightDirection.IsVectorsEqual(direction))
                {
                    pushDimensionFromPoint = _cachedPoints.MostRight;
                    pushDimensionFromPoint2 = _cachedPoints.MostLeft;
                }

                if (_view.UpDirection.Negate().IsVectorsEqual(direction))
                {
                    pushDimensionFromPoint = _cachedPoints.MostBottom;
                    pushDimensionFromPoint2 = _cachedPoints.MostTop;
                }

                if (_view.UpDirection.IsVectorsEqual(direction))
                {
                    pushDimensionFromPoint = _cachedPoints.MostTop;
                    pushDimensionFromPoint2 = _cachedPoints.MostBottom;
                }
            }
            catch
            {
            }
        }
    }
}
