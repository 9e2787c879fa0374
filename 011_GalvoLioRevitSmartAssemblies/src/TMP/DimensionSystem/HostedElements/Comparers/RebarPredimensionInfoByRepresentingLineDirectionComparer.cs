/*
 * Orders rebar predimension records along a given direction. The position of each record is the
 * midpoint of its OverlapInfo.LineRepresentingForPriority, and the comparison uses an
 * XYZ_ByDirectionComparer.
 */
using GalvoLio.Geometry.DataClasses;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Geometry;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.HostedElements.Comparers
{
    public class RebarPredimensionInfoByRepresentingLineDirectionComparer : IComparer<RebarPredimensionInfo>
    {
        GalvoLio.Geometry.Comparers.XYZ_ByDirectionComparer _xyzComparer;
        public RebarPredimensionInfoByRepresentingLineDirectionComparer(XYZ direction, Document doc)
        {
            _xyzComparer = new Geometry.Comparers.XYZ_ByDirectionComparer(direction, false);
        }
        public int Compare(RebarPredimensionInfo x, RebarPredimensionInfo y)
        {
            try
            {
                // A missing OverlapInfo or line throws here. The exception is caught and 0 is
                // returned, so that record ties with whatever it is compared against.
                var result = _xyzComparer.Compare(x.OverlapInfo.LineRepresentingForPriority.GetMiddlePointOfCurve(), y.OverlapInfo.LineRepresentingForPriority.GetMiddlePointOfCurve());
                return result;
            }
            catch
            {
            }
            return 0;
        }
    }
}
