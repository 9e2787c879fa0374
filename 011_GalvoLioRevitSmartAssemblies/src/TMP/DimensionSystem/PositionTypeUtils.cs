/*
 * Works out on which side of a main element a hosted family instance sits and returns it as a
 * PositionType; it also offers predicates that group position values. The element overload finds
 * the instance's host, first from its host face and otherwise through ElementInfoCS. For a
 * face-hosted instance it classifies that host face. For any other instance it recurses into the
 * host element, so a chain of hosts is followed until a face host turns up or the chain ends. The
 * face overload tests the face against the position vectors in a fixed order, and the first match
 * wins. None comes back when nothing matches, the element is not a FamilyInstance, or an exception
 * is caught.
 */
using Autodesk.Revit.DB;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Geometry;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.WorkshopDrawings.TextNote;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem
{
    public static class PositionTypeUtils
    {
        public static PositionType GetPositionType(Element castInElement, View v, PositionVectors pv, Transform transform, Element mainElement)
        {
            PositionType position = PositionType.None;
            try
            {
                FamilyInstance instance = castInElement as FamilyInstance;
                if (instance != null)
                {
                    if (instance.HostFace != null)
                    {
                        Element host = HostUtils.GetHostFromHostFace(instance);
                        if (host == null)
                        {
                            host = ElementInfoCS.GetHostElement(instance);
                        }
                        Transform Transform = transform;
                        // When the host is not the main element, FaceUtils.GetFacesAll gets the
                        // transform by ref, and the updated value is used for the face test. When
                        // the host is the main element, the caller's transform is kept.
                        if (host.Id != mainElement.Id)
                        {
                            FaceUtils.GetFacesAll(castInElement, ref transform, false, false);
                            Transform = transform;
                        }
                        // If the referenced geometry is not a PlanarFace, the cast yields null and
                        // the face overload returns None.
                        PlanarFace hostFace = host.GetGeometryObjectFromReference(instance.HostFace) as PlanarFace;
                        return GetPositionType(hostFace, pv, Transform);
                    }
                    else
                    {
                        Element hostDown = HostUtils.GetHostFromHostFace(instance);
                        if (hostDown == null)
                        {
                            hostDown = ElementInfoCS.GetHostElement(instance);
                        }
                        if (hostDown != null)
                        {
                            // The recursion passes the caller's original transform and main
                            // element. A host that is not a FamilyInstance returns None at the
                            // next level.
                            return GetPositionType(hostDown, v, pv, transform, mainElement);
                        }
                    }
                }
            }
            catch
            {
            }
            return position;
        }
        public static PositionType GetPositionType(PlanarFace hostFace, PositionVectors pv, Transform transform)
        {
            PositionType position = PositionType.None;
            if (hostFace != null)
            {
                XYZ normal = null;
                // Vertical normals Positions.
                // Is host face on Top?
                XYZ crossZWith = pv.Right;
                XYZ takeTopFront = pv.Right;
                // If the right vector is parallel to Z in either sense, Z crossed with Front
                // becomes the cross direction and Back becomes the reference for the top and
                // bottom tests.
                if (VectorUtils.IsVectorsEqualAnySide(XYZ.BasisZ, crossZWith))
                {
                    crossZWith = XYZ.BasisZ.CrossProduct(pv.Front);
                    takeTopFront = pv.Back;
                }
                // The test order is bottom, top, back, front, left, right. A face that passes more
                // than one test gets the earliest result. The normal argument is always null here.
                if (FaceUtils.IsTopFace(hostFace, pv.Bottom, normal, takeTopFront, transform))
                {
                    return PositionType.Bottom;
                }
                else if (FaceUtils.IsTopFace(hostFace, pv.Top, normal, takeTopFront, transform))
                {
                    return PositionType.Top;
                }
                else if (FaceUtils.IsTopFace(hostFace, pv.Back, normal, crossZWith, transform))
                {
                    return PositionType.Back;
                }
                else if (FaceUtils.IsTopFace(hostFace, pv.Front, normal, crossZWith, transform))
                {
                    return PositionType.Front;
                }
                else if (FaceUtils.IsTopFace(hostFace, pv.Left, normal, pv.Back, transform))
                {
                    return PositionType.Left;
                }
                else if (FaceUtils.IsTopFace(hostFace, pv.Right, normal, pv.Back, transform))
                {
                    return PositionType.Right;
                }
            }
            return position;
        }

        /// <summary>
        /// Width positions are exactly the left and right ones.
        /// </summary>
        internal static bool IsWidthPossition(PositionType pickedPosition)
        {
            return IsLeftRight(pickedPosition);
        }

        internal static bool IsFrontBackPosition(PositionType position)
        {
            // HasFlag is used, so any combined value that contains Front, Back or FrontBack
            // counts.
            return position.HasFlag(PositionType.Front) || position.HasFlag(PositionType.Back) || position.HasFlag(PositionType.FrontBack);
        }
        internal static bool IsSidePosition(PositionType position)
        {
            // This is simply the complement of IsFrontBackPosition.
            return !IsFrontBackPosition(position);
        }
        internal static bool IsLeftRight(PositionType position)
        {
            // Unlike the other predicates, this one uses equality, so only the three exact values
            // match.
            return position == PositionType.Left || position == PositionType.Right || position == PositionType.LeftRight;
        }
        internal static bool IsTopBottom(PositionType position)
        {
            return position.HasFlag(PositionType.Top) || position.HasFlag(PositionType.Bottom);
        }
    }
}
