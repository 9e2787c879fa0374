/*
 * Orders FaceAndReference items by where each origin lies along a given direction. It delegates to
 * XYZ_ByDirectionComparer, created with that direction and false. If getting either origin or
 * comparing fails, the two items count as equal (0).
 */
using GalvoLio.Geometry.DataClasses;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.HostedElements.Comparers
{
    class FaceAndReferenceDirectionComaparer : IComparer<FaceAndReference>
    {
        GalvoLio.Geometry.Comparers.XYZ_ByDirectionComparer _xyzComparer;
        public FaceAndReferenceDirectionComaparer(XYZ direction, Document doc)
        {
            _xyzComparer = new Geometry.Comparers.XYZ_ByDirectionComparer(direction, false);
        }
        public int Compare(FaceAndReference x, FaceAndReference y)
        {
            try
            {
                var result = _xyzComparer.Compare(x.GetOrigin(), y.GetOrigin());
                return result;
            }
            catch
            {
            }
            return 0;
        }
    }
}
