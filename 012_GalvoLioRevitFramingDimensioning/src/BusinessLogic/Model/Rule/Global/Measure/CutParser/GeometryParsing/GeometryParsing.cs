using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.ElementUtils.GeometryUtils;
using GalvoLio.Geometry;
using GalvoLio.Geometry.DataClasses;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.WorkshopDrawings.TextNote;

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.GeometryParsing
{
    /// <summary>
    /// The element's faces on each of its six bounding planes.
    /// </summary>
    public class ElementBoundingFaces
    {
        public List<FaceAndReference> LeftFaces { get; set; } = new List<FaceAndReference>();
        public List<FaceAndReference> RightFaces { get; set; } = new List<FaceAndReference>();
        public List<FaceAndReference> TopFaces { get; set; } = new List<FaceAndReference>();
        public List<FaceAndReference> BottomFaces { get; set; } = new List<FaceAndReference>();
        public List<FaceAndReference> FrontFaces { get; set; } = new List<FaceAndReference>();
        public List<FaceAndReference> BackFaces { get; set; } = new List<FaceAndReference>();
    }

    /// <summary>
    /// An element's faces as a view sees them, and the planes that bound it on the view's six sides; the base of the
    /// parsers that find its cuts and openings.
    /// </summary>
    public class ElementBoundingPlanes
    {
        public ElementBoundingPlanes(Element element, View view, Transform assemblyTransform, bool showErrorIfNoSolid)
        {
            Elem = element;
            Doc = element?.Document ?? view?.Document;
            Pv = new PositionVectors(view.RightDirection, view.UpDirection, view.ViewDirection);
            GeometryOptions = new Options { ComputeReferences = true };
            h = new CopiedGeometryHelper(element, view);
            Transformation = h.T;
            AllFaces = h.Faces.OfType<PlanarFace>().Select(x => new FaceAndReference(x, Transformation)).ToList();
        }

        public Element Elem { get; }
        public Document Doc { get; }
        public PositionVectors Pv { get; }
        public Transform Transformation { get; set; }
        public Options GeometryOptions { get; }
        public CopiedGeometryHelper h { get; }
        public List<FaceAndReference> AllFaces { get; set; }

        /// <summary>
        /// A cut this deep or deeper is taken as an opening.
        /// </summary>
        public double IsOpeningifBiggerThan { get; private set; }

        public void SetSettings(double cutIsOpeningIfBiggerThan)
        {
            IsOpeningifBiggerThan = cutIsOpeningIfBiggerThan;
        }

        /// <summary>
        /// Reads the element's faces as the view sees them.
        /// </summary>
        public void GetViewFaces(View view)
        {
            if (Elem == null)
                return;
            var helper = new CopiedGeometryHelper(Elem, view);
            Transformation = helper.T;
            AllFaces = helper.Faces.OfType<PlanarFace>().Select(x => new FaceAndReference(x, Transformation)).ToList();
        }

        /// <summary>
        /// On each side, the outermost plane of the faces that look that way, with the faces on it.
        /// </summary>
        public ElementPlanes GetBoundingPlanes(out ElementBoundingFaces boundingFaces)
        {
            var faces = new ElementBoundingFaces();
            BoundingPlane Side(XYZ direction, Action<List<FaceAndReference>> keep)
            {
                var looking = AllFaces.Where(x => x.Face is PlanarFace && x.GetNormal().IsAlmostEqualTo(direction)).ToList();
                if (looking.Count == 0)
                {
                    keep(new List<FaceAndReference>());
                    return null;
                }
                double max = looking.Max(x => x.GetOrigin().DotProduct(direction));
                var onPlane = looking.Where(x => Math.Abs(x.GetOrigin().DotProduct(direction) - max) < 1e-6).ToList();
                keep(onPlane);
                return new BoundingPlane(Plane.CreateByNormalAndOrigin(direction, onPlane[0].GetOrigin()), onPlane);
            }
            var planes = new ElementPlanes(
                Side(Pv.Left, x => faces.LeftFaces = x), Side(Pv.Right, x => faces.RightFaces = x),
                Side(Pv.Top, x => faces.TopFaces = x), Side(Pv.Bottom, x => faces.BottomFaces = x),
                Side(Pv.Front, x => faces.FrontFaces = x), Side(Pv.Back, x => faces.BackFaces = x));
            boundingFaces = faces;
            return planes;
        }
    }

    /// <summary>
    /// Finds the holes and openings of an element by the inner loops of its faces: the faces around an inner loop of a
    /// face that looks along a plane's normal.
    /// </summary>
    public class ClosedLoopByEdgesParser
    {
        private readonly List<FaceAndReference> _faces;
        private readonly Transform _t;
        private readonly Document _doc;

        public ClosedLoopByEdgesParser(View view, Element element, List<FaceAndReference> faces, Transform t, Options options, PositionVectors pv)
        {
            _faces = faces;
            _t = t ?? Transform.Identity;
            _doc = element?.Document ?? view.Document;
        }

        public List<ClosedFaceLoop> IsFaceInClosedInnerLoop(Plane plane)
        {
            var result = new List<ClosedFaceLoop>();
            foreach (var face in _faces.Where(x => x.Face is PlanarFace && VectorUtils.IsVectorsEqualAnySide(x.GetNormal(), plane.Normal)))
            {
                var loops = face.Face.EdgeLoops.Cast<EdgeArray>().ToList();
                foreach (var loop in loops.Skip(1))
                {
                    var around = new List<FaceAndReference>();
                    foreach (Edge edge in loop)
                    {
                        var other = edge.GetFace(0) == face.Face ? edge.GetFace(1) : edge.GetFace(0);
                        if (other != null && !around.Any(x => x.IsEqualTo(other, _doc)))
                            around.Add(new FaceAndReference(other, _t));
                    }
                    if (around.Count == 0)
                        continue;
                    // A hole through the element is an inner loop of the faces on both sides: one opening.
                    if (result.Any(x => x.Faces.Count == around.Count && around.All(a => x.Faces.Any(b => b.IsEqualTo(a, _doc)))))
                        continue;
                    bool through = around.All(x => _faces.Any(y => !y.IsEqualTo(face, _doc) && y.Face is PlanarFace && VectorUtils.IsVectorsEqualAnySide(y.GetNormal(), plane.Normal)
                        && x.Face.EdgeLoops.Cast<EdgeArray>().SelectMany(l => l.Cast<Edge>()).Any(e => e.GetFace(0) == y.Face || e.GetFace(1) == y.Face)));
                    var type = through ? TypeOfCut.Opening : TypeOfCut.SideHole;
                    var info = new CutInfo(TypeOfCut.Cut, PositionType.None, CutSubType.V2, type, PositionType.None);
                    result.Add(new ClosedFaceLoop(around, false, _t, type, PositionType.None, info, new List<FaceAndReference> { face }));
                }
            }
            return result;
        }
    }

    /// <summary>
    /// What a cut is and where, found by looking from its middle both ways along a direction: open to both sides of
    /// the element it is an opening, to one side a cut at that side (Front: the direction's side, Bottom: the other),
    /// closed both ways a hole in the side.
    /// </summary>
    public static class FaceParser
    {
        public static TypeOfCut GetCutType(Element element, List<FaceAndReference> facesInCut, Plane planePerpendicular, Transform t, Options options, out PositionType position,
            out List<FaceAndReference> thirdFaces, Plane centerPlane, XYZ direction = null, bool useTiejedPlanes = false, XYZ eaCenter = null, bool useTiedPlanes = false)
        {
            var helper = new CopiedGeometryHelper(element, null);
            var all = helper.Faces.OfType<PlanarFace>().Select(x => new FaceAndReference(x, helper.T)).ToList();
            position = PositionType.None;
            thirdFaces = new List<FaceAndReference>();
            return GetCutType(element.Document, all, facesInCut, planePerpendicular, t, options, ref position, ref thirdFaces, centerPlane, direction, useTiejedPlanes, eaCenter, useTiedPlanes);
        }

        public static TypeOfCut GetCutType(Document doc, List<FaceAndReference> allFaces, List<FaceAndReference> facesInCut, Plane planePerpendicular, Transform t, Options options,
            ref PositionType position, ref List<FaceAndReference> thirdFaces, Plane centerPlane, XYZ direction, bool useTiejedPlanes, XYZ eaCenter, bool useTiedPlanes)
        {
            position = PositionType.None;
            XYZ start = eaCenter ?? centerPlane?.Origin;
            XYZ d = direction ?? centerPlane?.Normal;
            if (start == null || d == null || d.IsZeroLength())
                return TypeOfCut.None;
            d = d.Normalize();
            var others = allFaces.Where(x => x.Face is PlanarFace && !facesInCut.Any(y => y.IsEqualTo(x, doc))).ToList();
            var hitForward = FirstHit(others, start, d);
            var hitBackward = FirstHit(others, start, d.Negate());
            thirdFaces = new[] { hitForward, hitBackward }.Where(x => x != null).ToList();
            if (hitForward == null)
                position |= PositionType.Front;
            if (hitBackward == null)
                position |= PositionType.Bottom;
            if (hitForward == null && hitBackward == null)
                return TypeOfCut.Opening;
            return hitForward == null || hitBackward == null ? TypeOfCut.Cut : TypeOfCut.SideHole;
        }

        /// <summary>
        /// The nearest face the ray from the point along the direction passes through; null when it leaves the element.
        /// </summary>
        private static FaceAndReference FirstHit(List<FaceAndReference> faces, XYZ point, XYZ direction)
        {
            FaceAndReference nearest = null;
            double best = double.MaxValue;
            foreach (var face in faces)
            {
                XYZ normal = face.GetNormal();
                double along = normal.DotProduct(direction);
                if (Math.Abs(along) < 1e-9)
                    continue;
                double distance = (face.GetOrigin() - point).DotProduct(normal) / along;
                if (distance <= 1e-6 || distance >= best)
                    continue;
                XYZ hit = face.T.Inverse.OfPoint(point + direction * distance);
                if (IsInside((PlanarFace)face.Face, hit))
                {
                    best = distance;
                    nearest = face;
                }
            }
            return nearest;
        }

        /// <summary>
        /// True when the point of the face's plane is inside its outer loop and outside its holes.
        /// </summary>
        private static bool IsInside(PlanarFace face, XYZ point)
        {
            bool InLoop(EdgeArray loop)
            {
                var corners = loop.Cast<Edge>().Select(e => e.AsCurve().GetEndPoint(0))
                    .Select(p => new UV((p - face.Origin).DotProduct(face.XVector), (p - face.Origin).DotProduct(face.YVector))).ToList();
                double u = (point - face.Origin).DotProduct(face.XVector), v = (point - face.Origin).DotProduct(face.YVector);
                bool inside = false;
                for (int i = 0, j = corners.Count - 1; i < corners.Count; j = i++)
                {
                    if ((corners[i].V > v) != (corners[j].V > v)
                        && u < (corners[j].U - corners[i].U) * (v - corners[i].V) / (corners[j].V - corners[i].V) + corners[i].U)
                        inside = !inside;
                }
                return inside;
            }
            var loops = face.EdgeLoops.Cast<EdgeArray>().ToList();
            return InLoop(loops[0]) && !loops.Skip(1).Any(InLoop);
        }
    }
}
