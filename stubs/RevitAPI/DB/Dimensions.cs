// Stand-in for the Revit API: dimensions and what they measure (faces, datum planes, a family instance's reference
// planes), grids, walls (their box solid, the walls joined at their ends, their inserts).
//
// In the model file (a wall's faces come from its line, "Width" and "Unconnected Height", when it lists none):
//   <element id="40" class="Grid" name="A"><line start="0,-5,0" end="0,25,0"/></element>
//   <element id="50" class="Dimension" ownerView="10"><line start="0,-3,0" end="30,-3,0"/>
//     <ref to="20/2"/> <ref to="31#Left"/> <ref to="40"/>        face 2 of element 20, a plane of instance 31, grid 40
//   </element>
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public enum FamilyInstanceReferenceType { Left = 0, CenterLeftRight = 1, Right = 2, Front = 3, CenterFrontBack = 4, Back = 5 }

    public partial class Reference
    {
        /// <summary>The element itself: a grid's or a curve element's vertical plane through its line, an instance's centre.</summary>
        public Reference(Element element) : this(element.Id) { }

        internal FamilyInstanceReferenceType? InstanceReferenceType { get; set; }

        internal string ToText() =>
            ElementId.Value + (FaceIndex >= 0 ? "/" + FaceIndex : "") + (InstanceReferenceType.HasValue ? "#" + InstanceReferenceType : "");

        internal static Reference Parse(string text)
        {
            var kind = text.Split('#');
            var face = kind[0].Split('/');
            return new Reference(new ElementId(long.Parse(face[0], CultureInfo.InvariantCulture)), face.Length > 1 ? int.Parse(face[1], CultureInfo.InvariantCulture) : -1)
            {
                InstanceReferenceType = kind.Length > 1 ? (FamilyInstanceReferenceType?)Enum.Parse(typeof(FamilyInstanceReferenceType), kind[1]) : null
            };
        }

        /// <summary>The plane the reference stands for, or null when it is not a plane.</summary>
        internal Plane GetPlane(Document document)
        {
            var element = document.GetElement(ElementId);
            if (element == null)
                return null;
            if (FaceIndex >= 0)
                return element.GetGeometryObjectFromReference(this) is PlanarFace face ? Plane.CreateByNormalAndOrigin(face.FaceNormal, face.Origin) : null;
            if (element is FamilyInstance instance && instance.Location is LocationPoint point)
            {
                var type = InstanceReferenceType ?? FamilyInstanceReferenceType.CenterLeftRight;
                var leftRight = type <= FamilyInstanceReferenceType.Right;
                var axis = leftRight ? instance.HandOrientation : instance.FacingOrientation;
                var size = instance.GetLength(leftRight ? "Width" : "Depth");
                var side = type == FamilyInstanceReferenceType.Right || type == FamilyInstanceReferenceType.Front ? 1
                    : type == FamilyInstanceReferenceType.Left || type == FamilyInstanceReferenceType.Back ? -1 : 0;
                return Plane.CreateByNormalAndOrigin(axis, point.Point + axis * (side * size / 2));
            }
            if (element.Location is LocationCurve curve && curve.Curve is Line line)
                return Plane.CreateByNormalAndOrigin(XYZ.BasisZ.CrossProduct(line.Direction), line.Origin);
            return null;
        }
    }

    public partial class ReferenceArray : IEnumerable<Reference>
    {
        private readonly List<Reference> _items = new List<Reference>();
        public int Size => _items.Count;
        public bool IsEmpty => _items.Count == 0;
        public void Append(Reference reference) => _items.Add(reference);
        public Reference get_Item(int index) => _items[index];
        public IEnumerator<Reference> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class DimensionSegment
    {
        internal DimensionSegment(double value, XYZ origin)
        {
            Value = value;
            Origin = origin;
        }

        public double? Value { get; }
        public XYZ Origin { get; }
    }

    public partial class DimensionSegmentArray : IEnumerable<DimensionSegment>
    {
        private readonly List<DimensionSegment> _items;
        internal DimensionSegmentArray(IEnumerable<DimensionSegment> segments) { _items = segments.ToList(); }
        public int Size => _items.Count;
        public bool IsEmpty => _items.Count == 0;
        public DimensionSegment get_Item(int index) => _items[index];
        public IEnumerator<DimensionSegment> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A linear dimension: the distances, along its line, between the planes of its references.</summary>
    public partial class Dimension : Element
    {
        internal readonly List<Reference> _references = new List<Reference>();

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Dimensions;

        public Curve Curve => (Location as LocationCurve)?.Curve;
        public View View => Document?.GetElement(OwnerViewId) as View;

        /// <summary>The dimension's type (the DimensionType its type attribute names).</summary>
        public DimensionType DimensionType
        {
            get => Document?.GetElement(GetTypeId()) as DimensionType;
            set => ChangeTypeId(value.Id);
        }

        public bool IsHidden(View view) => view.IsElementHidden(Id);

        public ReferenceArray References
        {
            get
            {
                var array = new ReferenceArray();
                foreach (var reference in _references)
                    array.Append(reference);
                return array;
            }
        }

        public int NumberOfSegments => _references.Count > 2 ? _references.Count - 1 : 0;

        /// <summary>The measured length of a dimension of one segment; null for a chain of several.</summary>
        public double? Value => _references.Count == 2 ? GetSegments()[0].Value : null;

        public DimensionSegmentArray Segments => new DimensionSegmentArray(NumberOfSegments > 0 ? GetSegments() : new List<DimensionSegment>());

        private List<DimensionSegment> GetSegments()
        {
            var line = (Line)Curve;
            var positions = _references.Select(r => Position(Document, r, line)).OrderBy(t => t).ToList();
            return positions.Skip(1).Select((t, i) => new DimensionSegment(t - positions[i], line.Origin + line.Direction * ((t + positions[i]) / 2))).ToList();
        }

        /// <summary>Where the reference's plane crosses the line, as a distance from the line's origin.</summary>
        internal static double Position(Document document, Reference reference, Line line)
        {
            var plane = reference.GetPlane(document);
            if (plane == null || Math.Abs(Math.Abs(plane.Normal.DotProduct(line.Direction)) - 1) > 1e-6)
                throw new Exceptions.ArgumentException("The reference of element " + reference.ElementId + " is not perpendicular to the dimension line.");
            return (plane.Origin - line.Origin).DotProduct(line.Direction);
        }

        internal override void CopyFrom(Element source)
        {
            base.CopyFrom(source);
            Location = new LocationCurve(((Dimension)source).Curve);
            _references.AddRange(((Dimension)source)._references);
        }

        internal override void ReadXml(XElement xml) => _references.AddRange(xml.Elements("ref").Select(r => Reference.Parse((string)r.Attribute("to"))));

        internal override void WriteXml(XElement xml)
        {
            foreach (var reference in _references)
                xml.Add(new XElement("ref", new XAttribute("to", reference.ToText())));
        }
    }

    public partial class DimensionType : ElementType
    {
    }

    public partial class Grid : Element
    {
        public Curve Curve => (Location as LocationCurve)?.Curve;

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Grids;

        /// <summary>A grid's name is unique among the grids.</summary>
        public override string Name
        {
            get => base.Name;
            set
            {
                if (Document != null && Document.Elements.OfType<Grid>().Any(g => g != this && g.Name == value))
                    throw new Exceptions.ArgumentException("The name '" + value + "' is already in use.");
                base.Name = value;
            }
        }
    }

    public partial class FamilyInstance
    {
        /// <summary>The instance's reference planes of that kind (every instance has the six standard ones).</summary>
        public IList<Reference> GetReferences(FamilyInstanceReferenceType referenceType) =>
            new List<Reference> { new Reference(Id) { InstanceReferenceType = referenceType } };

        /// <summary>A length of the instance, else of its type (0 when neither has it).</summary>
        internal double GetLength(string name) => (LookupParameter(name) ?? Symbol?.LookupParameter(name))?.AsDouble() ?? 0;
    }

    public partial class HostObject
    {
        /// <summary>The ids of the family instances the host holds.</summary>
        public IList<ElementId> FindInserts(bool addRectOpenings, bool includeShadows, bool includeEmbeddedWalls, bool includeSharedEmbeddedInserts) =>
            Document.Elements.OfType<FamilyInstance>().Where(f => f.HostId == Id).Select(f => f.Id).ToList();
    }

    public enum WallFunction { Interior = 0, Exterior = 1, Foundation = 2, Retaining = 3, Soffit = 4, CoreShaft = 5 }

    public partial class WallType : ElementType
    {
        public WallFunction Function => (WallFunction)(LookupParameter("Function")?.AsInteger() ?? 0);
    }

    public partial class Wall
    {
        public WallType WallType => Document?.GetElement(GetTypeId()) as WallType;

        /// <summary>
        /// The faces of the wall's box, from its line, width and height: exterior side, interior side, start end,
        /// end end, bottom and top.
        /// </summary>
        internal override IList<IList<IList<XYZ>>> FaceLoops
        {
            get
            {
                if (_faces.Count > 0 || !(Location is LocationCurve curve) || !(curve.Curve is Line line) || !line.IsBound)
                    return _faces;
                var height = LookupParameter("Unconnected Height")?.AsDouble() ?? 10;
                var half = Orientation * (Width / 2);
                var up = XYZ.BasisZ * height;
                XYZ s = line.GetEndPoint(0), e = line.GetEndPoint(1);
                XYZ so = s + half, eo = e + half, si = s - half, ei = e - half;
                IList<IList<XYZ>> Loop(params XYZ[] points) => new List<IList<XYZ>> { points };
                return new List<IList<IList<XYZ>>>
                {
                    Loop(so, so + up, eo + up, eo),
                    Loop(si, ei, ei + up, si + up),
                    Loop(si, si + up, so + up, so),
                    Loop(eo, eo + up, ei + up, ei),
                    Loop(so, eo, ei, si),
                    Loop(so + up, si + up, ei + up, eo + up),
                };
            }
        }
    }

    public partial class ElementArray : IEnumerable<Element>
    {
        private readonly List<Element> _items;
        internal ElementArray(IEnumerable<Element> elements) { _items = elements.ToList(); }
        public int Size => _items.Count;
        public IEnumerator<Element> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class LocationCurve
    {
        /// <summary>The other walls whose line passes within half their width of that end (0 or 1) of this wall's line.</summary>
        public ElementArray get_ElementsAtJoin(int end)
        {
            var point = Curve.GetEndPoint(end);
            return new ElementArray(Owner.Document.Elements.OfType<Wall>()
                .Where(w => w != Owner && w.Location is LocationCurve c && c.Curve.Distance(point) <= w.Width / 2 + 1e-6));
        }
    }
}

namespace Autodesk.Revit.Creation
{
    using Autodesk.Revit.DB;

    public partial class Document
    {
        /// <summary>A dimension in the view along the line, measuring the references (at least two, each a plane across the line).</summary>
        public Dimension NewDimension(View view, Line line, ReferenceArray references)
        {
            if (view == null || references.Size < 2)
                throw new Exceptions.ArgumentException("A dimension needs a view and at least two references.");
            foreach (var reference in references)
                Dimension.Position(_document, reference, line);
            var dimension = new Dimension { OwnerViewId = view.Id, Location = new LocationCurve(line) };
            dimension._references.AddRange(references);
            return _document.AddElement(dimension);
        }
    }
}
