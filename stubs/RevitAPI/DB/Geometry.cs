// Stand-in for the Revit API: transforms, planes, curves and faces.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public abstract partial class GeometryObject
    {
    }

    public partial class Transform
    {
        private Transform(XYZ origin, XYZ x, XYZ y, XYZ z)
        {
            Origin = origin;
            BasisX = x;
            BasisY = y;
            BasisZ = z;
        }

        public XYZ Origin { get; set; }
        public XYZ BasisX { get; set; }
        public XYZ BasisY { get; set; }
        public XYZ BasisZ { get; set; }

        public static Transform Identity => new Transform(XYZ.Zero, XYZ.BasisX, XYZ.BasisY, XYZ.BasisZ);

        public static Transform CreateTranslation(XYZ vector) => new Transform(vector, XYZ.BasisX, XYZ.BasisY, XYZ.BasisZ);

        /// <summary>A turn by the angle (radians, counter-clockwise seen from the axis' tip) about the axis through the origin.</summary>
        public static Transform CreateRotation(XYZ axis, double angle) => CreateRotationAtPoint(axis, angle, XYZ.Zero);

        public static Transform CreateRotationAtPoint(XYZ axis, double angle, XYZ origin)
        {
            var k = axis.Normalize();
            XYZ Turn(XYZ v) => v * Math.Cos(angle) + k.CrossProduct(v) * Math.Sin(angle) + k * (k.DotProduct(v) * (1 - Math.Cos(angle)));
            var t = new Transform(XYZ.Zero, Turn(XYZ.BasisX), Turn(XYZ.BasisY), Turn(XYZ.BasisZ));
            t.Origin = origin - t.OfVector(origin);
            return t;
        }

        /// <summary>This transform applied after the other one.</summary>
        public Transform Multiply(Transform right) => new Transform(OfPoint(right.Origin), OfVector(right.BasisX), OfVector(right.BasisY), OfVector(right.BasisZ));

        public static Transform operator *(Transform left, Transform right) => left.Multiply(right);

        public XYZ OfPoint(XYZ p) => Origin + OfVector(p);

        public XYZ OfVector(XYZ v) => BasisX * v.X + BasisY * v.Y + BasisZ * v.Z;

        public Transform Inverse
        {
            get
            {
                // Rows of the inverse of the 3x3 matrix whose columns are the bases.
                var det = BasisX.TripleProduct(BasisY, BasisZ);
                var r0 = BasisY.CrossProduct(BasisZ) / det;
                var r1 = BasisZ.CrossProduct(BasisX) / det;
                var r2 = BasisX.CrossProduct(BasisY) / det;
                var x = new XYZ(r0.X, r1.X, r2.X);
                var y = new XYZ(r0.Y, r1.Y, r2.Y);
                var z = new XYZ(r0.Z, r1.Z, r2.Z);
                var t = new Transform(XYZ.Zero, x, y, z);
                t.Origin = -t.OfVector(Origin);
                return t;
            }
        }
    }

    public partial class Plane : GeometryObject
    {
        private Plane(XYZ origin, XYZ normal, XYZ xVec)
        {
            Origin = origin;
            Normal = normal.Normalize();
            XVec = xVec.Normalize();
            YVec = Normal.CrossProduct(XVec).Normalize();
        }

        public XYZ Origin { get; }
        public XYZ Normal { get; }
        public XYZ XVec { get; }
        public XYZ YVec { get; }

        public static Plane CreateByNormalAndOrigin(XYZ normal, XYZ origin)
        {
            var n = normal.Normalize();
            var helper = Math.Abs(n.Z) < 0.9 ? XYZ.BasisZ : XYZ.BasisX;
            return new Plane(origin, n, helper.CrossProduct(n));
        }
    }

    public partial class IntersectionResult
    {
        public XYZ XYZPoint { get; internal set; }
        public double Distance { get; internal set; }
    }

    public enum SetComparisonResult { Disjoint = 2, Overlap = 4, Subset = 8, Superset = 16, Equal = 64 }

    public partial class IntersectionResultArray : IEnumerable<IntersectionResult>
    {
        private readonly List<IntersectionResult> _items;
        internal IntersectionResultArray(IEnumerable<IntersectionResult> items) { _items = items.ToList(); }
        public int Size => _items.Count;
        public IEnumerator<IntersectionResult> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A box in the coordinates of its transform (a view's crop box: along the view's right and up directions from its origin).</summary>
    public partial class BoundingBoxXYZ
    {
        public XYZ Min { get; set; } = XYZ.Zero;
        public XYZ Max { get; set; } = XYZ.Zero;
        public Transform Transform { get; set; } = Transform.Identity;
    }

    public partial class BoundingBoxUV
    {
        public BoundingBoxUV(double minU, double minV, double maxU, double maxV)
        {
            Min = new UV(minU, minV);
            Max = new UV(maxU, maxV);
        }

        public UV Min { get; }
        public UV Max { get; }
    }

    public partial class Outline
    {
        /// <summary>The box of the two points (Revit keeps them as given; the stand-in orders them per axis).</summary>
        public Outline(XYZ minimumPoint, XYZ maximumPoint)
        {
            MinimumPoint = new XYZ(Math.Min(minimumPoint.X, maximumPoint.X), Math.Min(minimumPoint.Y, maximumPoint.Y), Math.Min(minimumPoint.Z, maximumPoint.Z));
            MaximumPoint = new XYZ(Math.Max(minimumPoint.X, maximumPoint.X), Math.Max(minimumPoint.Y, maximumPoint.Y), Math.Max(minimumPoint.Z, maximumPoint.Z));
        }

        public XYZ MinimumPoint { get; private set; }
        public XYZ MaximumPoint { get; private set; }

        public void AddPoint(XYZ point)
        {
            MinimumPoint = new XYZ(Math.Min(MinimumPoint.X, point.X), Math.Min(MinimumPoint.Y, point.Y), Math.Min(MinimumPoint.Z, point.Z));
            MaximumPoint = new XYZ(Math.Max(MaximumPoint.X, point.X), Math.Max(MaximumPoint.Y, point.Y), Math.Max(MaximumPoint.Z, point.Z));
        }

        /// <summary>True when the boxes overlap by more than the tolerance on every axis (a flat axis only has to meet).</summary>
        public bool Intersects(Outline other, double tolerance) =>
            Overlap(MinimumPoint.X, MaximumPoint.X, other.MinimumPoint.X, other.MaximumPoint.X, tolerance)
            && Overlap(MinimumPoint.Y, MaximumPoint.Y, other.MinimumPoint.Y, other.MaximumPoint.Y, tolerance)
            && Overlap(MinimumPoint.Z, MaximumPoint.Z, other.MinimumPoint.Z, other.MaximumPoint.Z, tolerance);

        private static bool Overlap(double a0, double a1, double b0, double b1, double tolerance) =>
            a1 - a0 < 1e-9 || b1 - b0 < 1e-9 ? a0 <= b1 + 1e-9 && b0 <= a1 + 1e-9 : a0 < b1 - tolerance && b0 < a1 - tolerance;
    }

    public abstract partial class Curve : GeometryObject
    {
        public abstract bool IsBound { get; }
        public abstract double Length { get; }
        public abstract XYZ GetEndPoint(int index);
        public abstract XYZ Evaluate(double parameter, bool normalized);
        public abstract IntersectionResult Project(XYZ point);
        public abstract Curve CreateTransformed(Transform transform);
        public abstract Curve CreateReversed();

        public double Distance(XYZ point) => Project(point).Distance;
    }

    public partial class Line : Curve
    {
        private readonly XYZ _start;
        private readonly XYZ _end;

        private Line(XYZ origin, XYZ direction, XYZ end)
        {
            _start = origin;
            _end = end;
            Direction = direction;
        }

        public static Line CreateBound(XYZ start, XYZ end)
        {
            if (start.DistanceTo(end) < 1.0 / 256 / 12)
                throw new Exceptions.ArgumentException("Curve length is too small for Revit's tolerance.");
            return new Line(start, (end - start).Normalize(), end);
        }

        public static Line CreateUnbound(XYZ origin, XYZ direction) => new Line(origin, direction.Normalize(), null);

        public XYZ Origin => _start;
        public XYZ Direction { get; }
        public override bool IsBound => _end != null;
        public override double Length => IsBound ? _start.DistanceTo(_end) : double.PositiveInfinity;

        public override XYZ GetEndPoint(int index)
        {
            if (!IsBound)
                throw new Exceptions.InvalidOperationException("The curve is unbound.");
            // Any index but 0 gives the end point here; Revit accepts only 0 or 1 and throws on
            // any other index.
            return index == 0 ? _start : _end;
        }

        public override XYZ Evaluate(double parameter, bool normalized) =>
            _start + Direction * (normalized ? parameter * Length : parameter);

        public override IntersectionResult Project(XYZ point)
        {
            var t = (point - _start).DotProduct(Direction);
            if (IsBound)
                t = Math.Max(0, Math.Min(Length, t));
            var p = _start + Direction * t;
            return new IntersectionResult { XYZPoint = p, Distance = p.DistanceTo(point) };
        }

        public override Curve CreateTransformed(Transform transform) => IsBound
            ? new Line(transform.OfPoint(_start), transform.OfVector(Direction).Normalize(), transform.OfPoint(_end))
            : new Line(transform.OfPoint(_start), transform.OfVector(Direction).Normalize(), null);

        public override Curve CreateReversed() => IsBound ? CreateBound(_end, _start) : CreateUnbound(_start, -Direction);

        /// <summary>Where two lines meet: one point, the same line, or none (parallel, skew, or past a bound end).</summary>
        public SetComparisonResult Intersect(Curve curve, out IntersectionResultArray resultArray)
        {
            resultArray = null;
            var other = (Line)curve;
            var cross = Direction.CrossProduct(other.Direction);
            var between = other.Origin - Origin;
            // Two lines on one infinite line count as Equal here whatever their bounds, and with
            // no results. Revit compares the bound parts, so collinear segments that do not meet
            // are Disjoint there.
            if (cross.IsZeroLength())
                return between.CrossProduct(Direction).IsZeroLength() ? SetComparisonResult.Equal : SetComparisonResult.Disjoint;
            if (Math.Abs(between.DotProduct(cross)) > 1e-6)
                return SetComparisonResult.Disjoint;
            var t = between.CrossProduct(other.Direction).DotProduct(cross) / cross.DotProduct(cross);
            var point = Origin + Direction * t;
            if (Project(point).Distance > 1e-6 || other.Project(point).Distance > 1e-6)
                return SetComparisonResult.Disjoint;
            resultArray = new IntersectionResultArray(new[] { new IntersectionResult { XYZPoint = point } });
            return SetComparisonResult.Overlap;
        }
    }

    public partial class CurveArray : IEnumerable<Curve>
    {
        private readonly List<Curve> _items = new List<Curve>();
        public void Append(Curve curve) => _items.Add(curve);
        public IEnumerator<Curve> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>An edge of a face; in an element's solid the two faces that meet at it share it.</summary>
    public partial class Edge : GeometryObject
    {
        private readonly Curve _curve;
        internal readonly Face[] _faces = new Face[2];
        internal Edge(Curve curve) { _curve = curve; }

        /// <summary>The same edge as met from its other face: along that face's loop, the faces shared.</summary>
        internal Edge(Curve curve, Face[] faces) { _curve = curve; _faces = faces; }
        public Curve AsCurve() => _curve;

        /// <summary>The face the edge bounds (0), or the other face that meets it there (1); null when there is none.</summary>
        public Face GetFace(int index) => _faces[index];

        public Reference Reference { get; internal set; }
    }

    public partial class EdgeArray : IEnumerable<Edge>
    {
        private readonly List<Edge> _items;
        public EdgeArray() { _items = new List<Edge>(); }
        internal EdgeArray(IEnumerable<Edge> edges) { _items = edges.ToList(); }
        public void Append(Edge edge) => _items.Add(edge);
        public int Size => _items.Count;
        public bool IsEmpty => _items.Count == 0;
        public Edge get_Item(int index) => _items[index];
        public IEnumerator<Edge> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class EdgeArrayArray : IEnumerable<EdgeArray>
    {
        private readonly List<EdgeArray> _items;
        internal EdgeArrayArray(IEnumerable<EdgeArray> loops) { _items = loops.ToList(); }
        public int Size => _items.Count;
        public EdgeArray get_Item(int index) => _items[index];
        public IEnumerator<EdgeArray> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public abstract partial class Face : GeometryObject
    {
        public abstract EdgeArrayArray EdgeLoops { get; }
        public abstract double Area { get; }
        public Reference Reference { get; internal set; }

        /// <summary>The face's material: its element's structural material.</summary>
        public ElementId MaterialElementId { get; internal set; } = ElementId.InvalidElementId;

        public abstract BoundingBoxUV GetBoundingBox();
        public abstract XYZ Evaluate(UV parameters);
    }

    /// <summary>A flat face bounded by polygon loops (the first loop is the outer one).</summary>
    public partial class PlanarFace : Face
    {
        internal PlanarFace(IList<IList<XYZ>> loops)
        {
            Loops = loops;
            var outer = loops[0];
            // Newell's method gives the normal of the outer loop, oriented by its winding.
            var n = XYZ.Zero;
            for (var i = 0; i < outer.Count; i++)
            {
                var a = outer[i];
                var b = outer[(i + 1) % outer.Count];
                n += new XYZ((a.Y - b.Y) * (a.Z + b.Z), (a.Z - b.Z) * (a.X + b.X), (a.X - b.X) * (a.Y + b.Y));
            }
            FaceNormal = n.Normalize();
            Origin = outer[0];
            XVector = (outer[1] - outer[0]).Normalize();
            YVector = FaceNormal.CrossProduct(XVector).Normalize();
        }

        internal IList<IList<XYZ>> Loops { get; }

        public XYZ FaceNormal { get; }
        public XYZ Origin { get; }
        public XYZ XVector { get; }
        public XYZ YVector { get; }

        private List<EdgeArray> _edgeLoops;

        public override EdgeArrayArray EdgeLoops => new EdgeArrayArray(_edgeLoops ?? (_edgeLoops = Loops.Select(loop =>
            new EdgeArray(loop.Select((p, i) => new Edge(Line.CreateBound(p, loop[(i + 1) % loop.Count])) { _faces = { [0] = this } }))).ToList()));

        /// <summary>The box of the outer loop in the face's own axes (XVector, YVector from Origin).</summary>
        public override BoundingBoxUV GetBoundingBox()
        {
            var uv = Loops[0].Select(p => new UV((p - Origin).DotProduct(XVector), (p - Origin).DotProduct(YVector))).ToList();
            return new BoundingBoxUV(uv.Min(p => p.U), uv.Min(p => p.V), uv.Max(p => p.U), uv.Max(p => p.V));
        }

        public override XYZ Evaluate(UV parameters) => Origin + XVector * parameters.U + YVector * parameters.V;

        /// <summary>
        /// The faces of one solid: an edge that two faces share (the same two corners) is one edge, and each face
        /// knows the other across it. An edge's reference is its element's, numbered in the solid.
        /// </summary>
        internal static IList<Face> SolidFaces(ElementId elementId, IList<IList<IList<XYZ>>> faceLoops)
        {
            var faces = faceLoops.Select((loops, i) => new PlanarFace(loops) { Reference = new Reference(elementId, i) }).ToList();
            var edges = new List<Edge>();
            foreach (var face in faces)
            {
                face._edgeLoops = new List<EdgeArray>();
                foreach (var loop in face.Loops)
                {
                    var array = new EdgeArray();
                    for (var i = 0; i < loop.Count; i++)
                    {
                        XYZ a = loop[i], b = loop[(i + 1) % loop.Count];
                        var shared = edges.FirstOrDefault(e => e._faces[1] == null && e._faces[0] != face
                            && (e.AsCurve().GetEndPoint(0).IsAlmostEqualTo(b) && e.AsCurve().GetEndPoint(1).IsAlmostEqualTo(a)
                                || e.AsCurve().GetEndPoint(0).IsAlmostEqualTo(a) && e.AsCurve().GetEndPoint(1).IsAlmostEqualTo(b)));
                        if (shared != null)
                        {
                            shared._faces[1] = face;
                            // Met from this second face, AsCurve runs along this face's loop here.
                            // In Revit an edge's AsCurve has one direction from either face, and
                            // AsCurveFollowingFace gives the direction along a given face.
                            array.Append(new Edge(Line.CreateBound(a, b), shared._faces) { Reference = shared.Reference });
                            continue;
                        }
                        else
                        {
                            shared = new Edge(Line.CreateBound(a, b)) { Reference = new Reference(elementId, -1) { EdgeIndex = edges.Count } };
                            shared._faces[0] = face;
                            edges.Add(shared);
                        }
                        array.Append(shared);
                    }
                    face._edgeLoops.Add(array);
                }
            }
            return faces.Cast<Face>().ToList();
        }

        public override double Area
        {
            get
            {
                double area = 0;
                for (var l = 0; l < Loops.Count; l++)
                {
                    var loop = Loops[l];
                    var n = XYZ.Zero;
                    for (var i = 0; i < loop.Count; i++)
                        n += loop[i].CrossProduct(loop[(i + 1) % loop.Count]);
                    area += (l == 0 ? 1 : -1) * Math.Abs(n.DotProduct(FaceNormal)) / 2;
                }
                return area;
            }
        }
    }
}
