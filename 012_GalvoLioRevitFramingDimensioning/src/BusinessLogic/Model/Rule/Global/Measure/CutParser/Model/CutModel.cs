using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Geometry.DataClasses;
using GalvoLio.WorkshopDrawings.TextNote;

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model
{
    /// <summary>
    /// The shape of a cut: V, a notch measured from two faces (standard); V2, any other (non-standard).
    /// </summary>
    public enum CutSubType
    {
        V,
        V2,
        Standart = V,
        Nonstandart = V2
    }

    public enum CutType
    {
        Cut,
        Opening
    }

    /// <summary>
    /// What a cut is: a cut into the element's side, an opening through it, or a hole in one side (a kind of opening).
    /// </summary>
    [Flags]
    public enum TypeOfCut
    {
        None = 0,
        Cut = 1,
        Opening = 2,
        SideHole = Opening | 4
    }

    /// <summary>
    /// What a dimension measures.
    /// </summary>
    public enum DimensioningType
    {
        TotalFramingLength,
        TotalFramingCutter,
        Position,
        Position4D,
        Width,
        Height,
        Thickness,
        Offset,
        StudSpacing,
        PlanesTotalFramingLength,
        PlanesTotalFramingCutter,
        StudsTotalOpeningLength,
        StudsTotalOpeningCutter,
        Diagonal,
        VerticalWallTopReference,
        HorizontalWallSideReference
    }

    /// <summary>
    /// The six directions of an element in a view: right and up of the view, front towards the viewer.
    /// </summary>
    public class PositionVectors
    {
        public PositionVectors(XYZ right, XYZ up, XYZ front)
        {
            Right = right;
            Left = right.Negate();
            Top = up;
            Bottom = up.Negate();
            Front = front;
            Back = front.Negate();
        }

        public XYZ Left { get; }
        public XYZ Right { get; }
        public XYZ Top { get; }
        public XYZ Bottom { get; }
        public XYZ Front { get; }
        public XYZ Back { get; }
    }

    /// <summary>
    /// Where a cut is and what it is.
    /// </summary>
    public class CutInfo
    {
        public CutInfo(TypeOfCut typeOfCut, PositionType position, CutSubType cutSubType, TypeOfCut subTypeOfCut, PositionType openingAlternativePosition)
        {
            TypeOfCut = typeOfCut;
            Position = position;
            CutSubType = cutSubType;
            SubTypeOfCut = subTypeOfCut;
            OpeningAlternativePosition = openingAlternativePosition;
        }

        public TypeOfCut TypeOfCut { get; set; }
        public PositionType Position { get; set; }
        public CutSubType CutSubType { get; set; }
        public TypeOfCut SubTypeOfCut { get; set; }

        /// <summary>
        /// The sides an opening can also be dimensioned from.
        /// </summary>
        public PositionType OpeningAlternativePosition { get; set; }

        /// <summary>
        /// The sides of an axis: the side itself starts it, the opposite one ends it.
        /// </summary>
        public static void GetFixData(PositionType side, out PositionType start, out PositionType end)
        {
            start = side;
            switch (side)
            {
                case PositionType.Left: end = PositionType.Right; break;
                case PositionType.Right: end = PositionType.Left; break;
                case PositionType.Top: end = PositionType.Bottom; break;
                case PositionType.Bottom: end = PositionType.Top; break;
                case PositionType.Front: end = PositionType.Back; break;
                case PositionType.Back: end = PositionType.Front; break;
                default: end = PositionType.None; break;
            }
        }

        /// <summary>
        /// Turns a position found along an axis (Front: at the axis' side, Bottom: at the opposite side) into the sides
        /// of that axis.
        /// </summary>
        public static void FixPositionType(ref PositionType position, PositionType side)
        {
            GetFixData(side, out PositionType start, out PositionType end);
            PositionType result = PositionType.None;
            if ((position & PositionType.Front) != 0)
                result |= start;
            if ((position & PositionType.Bottom) != 0)
                result |= end;
            position = result;
        }
    }

    /// <summary>
    /// A cut: the faces of the element it is made of.
    /// </summary>
    public class Cut
    {
        public Cut(CutInfo info, List<FaceAndReference> facesInCut, bool isSlantwise) : this(info, facesInCut, isSlantwise, false)
        {
        }

        public Cut(CutInfo info, List<FaceAndReference> facesInCut, bool isSlantwise, bool isOpening)
        {
            Info = info;
            FacesInCut = facesInCut;
            IsSlantwise = isSlantwise;
            IsOpening = isOpening;
        }

        public CutInfo Info { get; }
        public List<FaceAndReference> FacesInCut { get; }
        public bool IsSlantwise { get; }

        /// <summary>
        /// Deep enough to be taken as an opening.
        /// </summary>
        public bool IsOpening { get; set; }
    }

    /// <summary>
    /// A notch: its depth is from the face it starts at to the face at its bottom.
    /// </summary>
    public class StandartCut : Cut
    {
        private readonly FaceAndReference _startFace;
        private readonly FaceAndReference _bottomFace;

        public StandartCut(CutInfo info, List<FaceAndReference> facesInCut, FaceAndReference startFace, FaceAndReference bottomFace, bool isSlantwise) : base(info, facesInCut, isSlantwise)
        {
            _startFace = startFace;
            _bottomFace = bottomFace;
        }

        public double Depth { get; set; }

        public void CalculateDepth()
        {
            XYZ normal = _startFace.GetNormal();
            Depth = Math.Abs((_bottomFace.GetOrigin() - _startFace.GetOrigin()).DotProduct(normal));
        }
    }

    /// <summary>
    /// The faces around a hole or opening of a face.
    /// </summary>
    public class ClosedFaceLoop
    {
        public ClosedFaceLoop(List<FaceAndReference> faces, bool isSlantwise, Transform t, TypeOfCut typeOfCut, PositionType position, CutInfo cutInfo, List<FaceAndReference> boundingFaces)
        {
            Faces = faces;
            IsSlantwise = isSlantwise;
            T = t;
            CutInfo = cutInfo ?? new CutInfo(TypeOfCut.Cut, position, CutSubType.V2, typeOfCut, PositionType.None);
            BoundingFaces = boundingFaces;
        }

        public List<FaceAndReference> Faces { get; }
        public bool IsSlantwise { get; }
        public Transform T { get; }
        public CutInfo CutInfo { get; }

        /// <summary>
        /// The faces of the element the loop is in.
        /// </summary>
        public List<FaceAndReference> BoundingFaces { get; }
    }

    public class PlanarFaces
    {
        public List<PlanarFace> Faces { get; } = new List<PlanarFace>();
    }

    /// <summary>
    /// A cut found by its faces: across (horizontal) and along (vertical) the element, the face its depth is measured
    /// from and its side faces.
    /// </summary>
    public class CutObject
    {
        public CutType CutType { get; set; }
        public PlanarFaces Horizontal { get; } = new PlanarFaces();
        public PlanarFaces Vertical { get; } = new PlanarFaces();
        public PlanarFaces DepthFrom { get; } = new PlanarFaces();
        public PlanarFaces CutSides { get; } = new PlanarFaces();
        public double Depth { get; private set; }

        public void CalculateDepth()
        {
            var from = DepthFrom.Faces.FirstOrDefault();
            var to = Horizontal.Faces.FirstOrDefault();
            if (from != null && to != null)
                Depth = Math.Abs((to.Origin - from.Origin).DotProduct(from.FaceNormal));
        }
    }

    /// <summary>
    /// Two faces that meet at an edge: the face a search came from, the face it reached and the edge between them.
    /// </summary>
    public class JoinedFaceInfo
    {
        public FaceAndReference MainFace { get; set; }
        public FaceAndReference JoinedFace { get; set; }
        public FaceAndReference EdgeJoin { get; set; }
    }

    /// <summary>
    /// A plane that bounds the element, with the element's faces on it.
    /// </summary>
    public class BoundingPlane
    {
        public BoundingPlane(Plane plane, List<FaceAndReference> faces)
        {
            Plane = plane;
            Faces = faces;
        }

        public Plane Plane { get; }
        public List<FaceAndReference> Faces { get; }
    }

    /// <summary>
    /// The planes that bound an element on its six sides (some may be left out).
    /// </summary>
    public class ElementPlanes
    {
        public ElementPlanes(BoundingPlane left, BoundingPlane right, BoundingPlane top, BoundingPlane bottom, BoundingPlane front, BoundingPlane back)
        {
            Left = left;
            Right = right;
            Top = top;
            Bottom = bottom;
            Front = front;
            Back = back;
        }

        public BoundingPlane Left { get; }
        public BoundingPlane Right { get; }
        public BoundingPlane Top { get; }
        public BoundingPlane Bottom { get; }
        public BoundingPlane Front { get; }
        public BoundingPlane Back { get; }

        /// <summary>
        /// True when the joined face lies on one of the planes, but the plane of the side given.
        /// </summary>
        public bool IsFaceOnAnyPlane(JoinedFaceInfo face, PositionType except)
        {
            var planes = new[] { (Left, PositionType.Left), (Right, PositionType.Right), (Top, PositionType.Top), (Bottom, PositionType.Bottom), (Front, PositionType.Front), (Back, PositionType.Back) };
            return planes.Any(x => x.Item1 != null && (except & x.Item2) == 0 && IsFaceOnPlane(face, x.Item1));
        }

        public static bool IsFaceOnPlane(JoinedFaceInfo face, BoundingPlane plane)
        {
            if (plane == null || !(face?.JoinedFace?.Face is PlanarFace))
                return false;
            XYZ normal = face.JoinedFace.GetNormal();
            return Math.Abs(Math.Abs(normal.DotProduct(plane.Plane.Normal)) - 1) < 1e-9
                && Math.Abs((face.JoinedFace.GetOrigin() - plane.Plane.Origin).DotProduct(plane.Plane.Normal)) < 1e-6;
        }
    }
}
