/*
 * Finds a pair of extreme points along a given direction across a set of faces and the geometry of
 * the other elements, for use when placing a dimension line. The faces passed in are probed first
 * with transform t. Then each non-rebar element's geometry is copied for the view and probed the
 * same way. Each probe adds one point to each of two lists, which are sorted along the direction.
 * The method returns one end of one list and gives the opposite end of the other through
 * otherPoint.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using GalvoLio.Geometry.Comparers;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Edges;
using System.Collections.Generic;
using System.Linq;
using GalvoLio.ElementUtils.GeometryUtils;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.GeometryParsing;

namespace GalvoLio.Revit.SmartAssemblies.TMP.Cache
{
    public static class SmartAssembliesCachedCalculations
    {
        public static XYZ GetPointToPushDimensionLineFromOLD(
            out XYZ otherPoint,
            List<Element> allElements,
            ViewSection view,
            Transform t,
            List<Face> allFaces,
            XYZ findEdgeDirrection,
            XYZ defaultValue,
            XYZ crossWith = null,
            XYZ crossWithZResult = null)
        {
            // otherPoint is set before anything can throw, so it has a value even when the outer
            // catch returns defaultValue.
            otherPoint = null;
            try
            {
                var allPoints = new List<XYZ>();
                var allPointsInRviting = new List<XYZ>();
                // This first probe covers the faces passed in; its results are read without a null
                // check, so a missing result ends in the outer catch and defaultValue.
                EdgeUtilities.GetMostDistantPointsByDirection(view.Document,
                    allFaces,
                    findEdgeDirrection, t,
                    out var extremePointInHoleRevit,
                    out var extremePointInHoleRevitOtherEnd);
                allPoints.Add(extremePointInHoleRevitOtherEnd.Point);
                allPointsInRviting.Add(extremePointInHoleRevit.Point);


                foreach (var element in allElements)
                {
                    // A failure on one element is swallowed, so the remaining elements are still
                    // probed.
                    try
                    {
                        // Rebar and RebarInSystem elements are left out; every other element is
                        // probed in its own copied geometry with that geometry's transform.
                        if (element is not Rebar && element is not RebarInSystem)
                        {
                            var geo = new CopiedGeometryHelper(element, view, false, false);
                            EdgeUtilities.GetMostDistantPointsByDirection(view.Document,
                                geo.Faces,
                                findEdgeDirrection, geo.T,
                                out extremePointInHoleRevit,
                                out extremePointInHoleRevitOtherEnd);
                            if (extremePointInHoleRevitOtherEnd?.Point is not null)
                            {
                                allPoints.Add(extremePointInHoleRevitOtherEnd.Point);
                            }

                            if (extremePointInHoleRevit?.Point is not null)
                            {
                                allPointsInRviting.Add(extremePointInHoleRevit.Point);
                            }
                        }
                    }
                    catch
                    {
                    }
                }

                // Both lists use the same comparer along findEdgeDirrection; otherPoint takes the
                // first extreme point and the return value the last other-end point. allPoints
                // always holds the point added from allFaces, so Last does not throw.
                var pointComparer = new XYZ_ByDirectionComparer(findEdgeDirrection, false);
                allPoints.Sort(pointComparer);
                allPointsInRviting.Sort(pointComparer);
                otherPoint = allPointsInRviting.FirstOrDefault();
                return allPoints.Last();
            }
            catch
            {
            }

            // Reached only when something above threw.
            return defaultValue;
        }


    }
}
