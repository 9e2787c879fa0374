/*
 * Groups dimension records into three lists: top or left, bottom or right, and others. The
 * two-list constructor stores the given lists themselves and leaves Others empty. The merging
 * constructor copies first's entries and then second's into the new object's own lists.
 */
using Autodesk.Revit.DB;
using ASTE = GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Edges;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem
{
    public class DimensionsPair
    {
        public List<DimensionInfo> TopOrLeftDimensions { get; set; } = new List<DimensionInfo>();
        public List<DimensionInfo> BottomOrRightDimensions { get; set; } = new List<DimensionInfo>();
        public List<DimensionInfo> Others { get; set; } = new List<DimensionInfo>();
        public DimensionsPair()
        {
        }
        public DimensionsPair(List<DimensionInfo> topOrLeftDimensions, List<DimensionInfo> bottomOrRightDimensions)
        {
            TopOrLeftDimensions = topOrLeftDimensions;
            BottomOrRightDimensions = bottomOrRightDimensions;
        }
        /// <summary>
        /// The inputs' lists are not changed. A null argument throws.
        /// </summary>
        public DimensionsPair(DimensionsPair first, DimensionsPair second)
        {
            TopOrLeftDimensions.AddRange(first.TopOrLeftDimensions);
            TopOrLeftDimensions.AddRange(second.TopOrLeftDimensions);

            BottomOrRightDimensions.AddRange(first.BottomOrRightDimensions);
            BottomOrRightDimensions.AddRange(second.BottomOrRightDimensions);

            Others.AddRange(first.Others);
            Others.AddRange(second.Others);
        }
    }
}
