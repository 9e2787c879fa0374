// Stand-in for the Revit API: elements, their ids, categories and parameters.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Xml.Linq;
using Autodesk.Revit.DB.Structure;

namespace Autodesk.Revit.DB
{
    public partial class ElementId : IEquatable<ElementId>, IComparable<ElementId>
    {
        public ElementId(int id) { Value = id; }
        public ElementId(long id) { Value = id; }
        public ElementId(BuiltInCategory category) { Value = (int)category; }

        public long Value { get; }
        public int IntegerValue => (int)Value;

        public static ElementId InvalidElementId => new ElementId(-1);

        public bool Equals(ElementId other) => other is object && other.Value == Value;
        public override bool Equals(object obj) => Equals(obj as ElementId);
        public override int GetHashCode() => Value.GetHashCode();
        public int CompareTo(ElementId other) => Value.CompareTo(other.Value);
        public static bool operator ==(ElementId a, ElementId b) => a is null ? b is null : a.Equals(b);
        public static bool operator !=(ElementId a, ElementId b) => !(a == b);
        public override string ToString() => Value.ToString();
    }

    public partial class Category
    {
        internal Category(BuiltInCategory category)
        {
            BuiltInCategory = category;
            Id = new ElementId(category);
            Name = NameOf(category);
        }

        public ElementId Id { get; }
        public string Name { get; }
        public BuiltInCategory BuiltInCategory { get; }

        internal static string NameOf(BuiltInCategory category)
        {
            // The name comes from the enum name here: the first four characters are cut and a
            // space goes before each capital that follows a non-capital, so OST_StructuralFraming
            // gives "Structural Framing". Revit instead gives each category's own localized name.
            var name = category.ToString().Substring(4);
            return string.Concat(name.Select((c, i) => i > 0 && char.IsUpper(c) && !char.IsUpper(name[i - 1]) ? " " + c : c.ToString()));
        }
    }

    public partial class Categories
    {
        private readonly Dictionary<BuiltInCategory, Category> _items = new Dictionary<BuiltInCategory, Category>();

        public Category get_Item(BuiltInCategory category)
        {
            if (!Enum.IsDefined(typeof(BuiltInCategory), category) || category == BuiltInCategory.INVALID)
                return null;
            if (!_items.TryGetValue(category, out var result))
                _items[category] = result = new Category(category);
            return result;
        }
    }

    public partial class Settings
    {
        public Categories Categories { get; } = new Categories();
    }

    public enum StorageType { None = 0, Integer = 1, Double = 2, String = 3, ElementId = 4 }

    public partial class Definition
    {
        internal Definition(string name) { Name = name; }
        public string Name { get; }
        internal ForgeTypeId DataType { get; set; }
        public ForgeTypeId GetDataType() => DataType;
    }

    /// <summary>Names a kind of data (a parameter's spec, a unit) by its type id.</summary>
    public partial class ForgeTypeId : IEquatable<ForgeTypeId>
    {
        public ForgeTypeId() : this("") { }
        public ForgeTypeId(string typeId) { TypeId = typeId; }

        public string TypeId { get; set; }

        public bool Equals(ForgeTypeId other) => other is object && other.TypeId == TypeId;
        public override bool Equals(object obj) => Equals(obj as ForgeTypeId);
        public override int GetHashCode() => (TypeId ?? "").GetHashCode();
        public static bool operator ==(ForgeTypeId a, ForgeTypeId b) => a is null ? b is null : a.Equals(b);
        public static bool operator !=(ForgeTypeId a, ForgeTypeId b) => !(a == b);
        public override string ToString() => TypeId;
    }

    public static partial class SpecTypeId
    {
        public static ForgeTypeId Length => new ForgeTypeId("autodesk.spec.aec:length-2.0.0");

        public static class Boolean
        {
            public static ForgeTypeId YesNo => new ForgeTypeId("autodesk.spec:spec.bool-1.0.0");
        }

        public static class String
        {
            public static ForgeTypeId Text => new ForgeTypeId("autodesk.spec:spec.string-2.0.0");
        }

        public static class Reference
        {
            public static ForgeTypeId Image => new ForgeTypeId("autodesk.spec:spec.reference.image-1.0.0");
        }
    }

    /// <summary>The names Revit shows for its built-in parameters; a parameter the stand-in doesn't name shows its enum name.</summary>
    public static partial class LabelUtils
    {
        private static readonly Dictionary<BuiltInParameter, string> Labels = new Dictionary<BuiltInParameter, string>
        {
            { BuiltInParameter.ALL_MODEL_MARK, "Mark" },
            { BuiltInParameter.VIEW_DISCIPLINE, "Discipline" },
            { BuiltInParameter.VIEW_TYPE_SCHEDULES, "View Type" },
            { BuiltInParameter.VIEW_DESCRIPTION, "Title on Sheet" },
            { BuiltInParameter.MODEL_GRAPHICS_STYLE, "Visual Style" },
            { BuiltInParameter.SHEET_NAME, "Sheet Name" },
            { BuiltInParameter.SHEET_NUMBER, "Sheet Number" },
            { BuiltInParameter.VIEWPORT_VIEW_NAME, "View Name" },
            { BuiltInParameter.VIEWPORT_SHEET_NAME, "Sheet Name" },
            { BuiltInParameter.VIEWPORT_SHEET_NUMBER, "Sheet Number" },
            { BuiltInParameter.ASSEMBLY_NAME, "Assembly Name" },
        };

        public static string GetLabelFor(BuiltInParameter parameter) =>
            Labels.TryGetValue(parameter, out var label) ? label : parameter.ToString();
    }

    public partial class Parameter
    {
        internal object _value;

        /// <summary>Where a parameter that stands for a property of its element reads and writes its value.</summary>
        internal Func<object> _get;
        internal Action<object> _set;

        private object Value => _get != null ? _get() : _value;

        internal Parameter(Element element, string name, StorageType storageType, object value, BuiltInParameter builtIn = BuiltInParameter.INVALID, bool isReadOnly = false)
        {
            Element = element;
            // Only string parameters get a spec here (text); every other parameter gets an empty
            // type id, unlike Revit, which gives each parameter its own spec, such as length for a
            // length parameter.
            Definition = new Definition(name) { DataType = storageType == StorageType.String ? SpecTypeId.String.Text : new ForgeTypeId() };
            StorageType = storageType;
            _value = value;
            BuiltInParameter = builtIn;
            IsReadOnly = isReadOnly;
        }

        public Element Element { get; internal set; }
        public Definition Definition { get; }
        public StorageType StorageType { get; }
        public bool IsReadOnly { get; }
        public bool HasValue => Value != null;
        internal BuiltInParameter BuiltInParameter { get; }

        public double AsDouble() => Value is double d ? d : Convert.ToDouble(Value ?? 0.0);
        public int AsInteger() => Value is int i ? i : Convert.ToInt32(Value ?? 0);
        public string AsString() => StorageType == StorageType.String ? (string)Value : null;
        public ElementId AsElementId() => Value as ElementId ?? ElementId.InvalidElementId;

        public bool Set(double value) => SetValue(StorageType.Double, value);
        public bool Set(int value) => SetValue(StorageType.Integer, value);
        public bool Set(string value) => SetValue(StorageType.String, value);
        public bool Set(ElementId value) => SetValue(StorageType.ElementId, value);

        private bool SetValue(StorageType storageType, object value)
        {
            if (IsReadOnly)
                throw new Exceptions.InvalidOperationException("The parameter is read-only.");
            if (storageType != StorageType)
                throw new Exceptions.ArgumentException("The parameter's storage type is not " + storageType + ".");
            Element?.Document?.CheckModifiable();
            if (_set != null)
                _set(value);
            else
                _value = value;
            return true;
        }

        internal Parameter CopyTo(Element element) =>
            new Parameter(element, Definition.Name, StorageType, _value, BuiltInParameter, IsReadOnly) { Definition = { DataType = Definition.DataType } };
    }

    public partial class ParameterSet : IEnumerable<Parameter>
    {
        private readonly List<Parameter> _items;
        internal ParameterSet(IEnumerable<Parameter> items) { _items = items.ToList(); }
        public IEnumerator<Parameter> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class ElementSet : System.Collections.IEnumerable
    {
        private readonly List<Element> _items = new List<Element>();

        public bool Insert(Element element)
        {
            if (_items.Contains(element))
                return false;
            _items.Add(element);
            return true;
        }

        public System.Collections.IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public partial class CategorySet
    {
    }

    public abstract partial class Location
    {
        public abstract bool Move(XYZ translation);
        internal Element Owner { get; set; }
    }

    public partial class LocationPoint : Location
    {
        private XYZ _point;
        internal LocationPoint(XYZ point) { _point = point; }

        public XYZ Point
        {
            get => _point;
            set { Owner?.Document?.CheckModifiable(); _point = value; }
        }

        public double Rotation { get; internal set; }

        public override bool Move(XYZ translation)
        {
            Point = Point + translation;
            return true;
        }
    }

    public partial class LocationCurve : Location
    {
        private Curve _curve;
        internal LocationCurve(Curve curve) { _curve = curve; }

        public Curve Curve
        {
            get => _curve;
            set { Owner?.Document?.CheckModifiable(); _curve = value; }
        }

        public override bool Move(XYZ translation)
        {
            Curve = Curve.CreateTransformed(Transform.CreateTranslation(translation));
            return true;
        }
    }

    public partial class Reference
    {
        internal Reference(ElementId elementId, int faceIndex = -1, XYZ globalPoint = null)
        {
            ElementId = elementId;
            FaceIndex = faceIndex;
            GlobalPoint = globalPoint;
        }

        public ElementId ElementId { get; }
        public XYZ GlobalPoint { get; }
        internal int FaceIndex { get; }

        /// <summary>The number of the edge in its element's solid; -1 for any other reference.</summary>
        internal int EdgeIndex { get; set; } = -1;

        public string ConvertToStableRepresentation(Document document) =>
            document.GetElement(ElementId).UniqueId + (FaceIndex >= 0 ? ":" + FaceIndex + ":SURFACE" : "") + (EdgeIndex >= 0 ? ":" + EdgeIndex + ":LINEAR" : "");
    }

    public partial class Options
    {
        public bool ComputeReferences { get; set; }
        public bool IncludeNonVisibleObjects { get; set; }
        public View View { get; set; }
    }

    public partial class Solid : GeometryObject
    {
        internal Solid(IEnumerable<Face> faces) { Faces = new FaceArray(faces); }
        public FaceArray Faces { get; }

        /// <summary>The volume closed by the faces (their loops wound counter-clockwise seen from outside).</summary>
        public double Volume => Math.Abs(Tetrahedra().Sum(t => t.Volume));

        public XYZ ComputeCentroid()
        {
            var tetrahedra = Tetrahedra().ToList();
            var volume = tetrahedra.Sum(t => t.Volume);
            return Math.Abs(volume) < 1e-12 ? XYZ.Zero : tetrahedra.Aggregate(XYZ.Zero, (c, t) => c + t.Centroid * t.Volume) / volume;
        }

        /// <summary>The tetrahedra from the origin to the fan triangles of each face's loops.</summary>
        private IEnumerable<(double Volume, XYZ Centroid)> Tetrahedra()
        {
            // Faces that are not planar add nothing here, so a solid with curved faces gets too
            // small a volume and a shifted centroid, unlike Revit, which measures every face.
            foreach (var face in Faces.OfType<PlanarFace>())
                for (var l = 0; l < face.Loops.Count; l++)
                {
                    var loop = face.Loops[l];
                    for (var i = 1; i + 1 < loop.Count; i++)
                        yield return (loop[0].TripleProduct(loop[i], loop[i + 1]) / 6, (loop[0] + loop[i] + loop[i + 1]) / 4);
                }
        }
    }

    public partial class FaceArray : IEnumerable<Face>
    {
        private readonly List<Face> _items;
        internal FaceArray(IEnumerable<Face> faces) { _items = faces.ToList(); }
        public IEnumerator<Face> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class GeometryElement : IEnumerable<GeometryObject>
    {
        private readonly List<GeometryObject> _items;
        internal GeometryElement(IEnumerable<GeometryObject> items) { _items = items.ToList(); }
        public IEnumerator<GeometryObject> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A family symbol's geometry placed by a transform; the stand-in's own elements give their solids directly.</summary>
    public partial class GeometryInstance : GeometryObject
    {
        private readonly GeometryElement _symbolGeometry;

        internal GeometryInstance(GeometryElement symbolGeometry, Transform transform)
        {
            _symbolGeometry = symbolGeometry;
            Transform = transform;
        }

        public Transform Transform { get; }

        public GeometryElement GetSymbolGeometry() => _symbolGeometry;
    }

    public partial class Element
    {
        private string _name = "";
        private ElementId _levelId = ElementId.InvalidElementId;
        private ElementId _typeId = ElementId.InvalidElementId;
        private Location _location;
        internal readonly List<Parameter> _parameters = new List<Parameter>();
        internal readonly List<IList<IList<XYZ>>> _faces = new List<IList<IList<XYZ>>>();

        /// <summary>The loops of the element's faces: those of the model file, or those an element computes from its shape.</summary>
        internal virtual IList<IList<IList<XYZ>>> FaceLoops => _faces;

        internal Element() { }

        public ElementId Id { get; internal set; }
        public Document Document { get; internal set; }
        public bool IsValidObject => Document != null && Document.Contains(this);
        public string UniqueId => "00000000-0000-0000-0000-000000000000-" + Id.Value.ToString("x8");

        public virtual string Name
        {
            get => _name;
            set { Document?.CheckModifiable(); _name = value; }
        }

        internal BuiltInCategory CategoryValue { get; set; } = BuiltInCategory.INVALID;
        protected virtual BuiltInCategory DefaultCategory => BuiltInCategory.INVALID;

        /// <summary>As in Revit, a family has none; its symbols and instances have the family's.</summary>
        public Category Category => this is Family ? null : Document?.Settings.Categories.get_Item(CategoryValue == BuiltInCategory.INVALID ? DefaultCategory : CategoryValue);

        public ElementId LevelId
        {
            get => _levelId;
            internal set => _levelId = value;
        }

        public Location Location
        {
            get => _location;
            internal set
            {
                _location = value;
                if (value != null)
                    value.Owner = this;
            }
        }

        public ParameterSet Parameters => new ParameterSet(_parameters);

        public Parameter LookupParameter(string name) => _parameters.FirstOrDefault(p => p.Definition.Name == name);

        public Parameter get_Parameter(BuiltInParameter parameter) =>
            parameter == BuiltInParameter.INVALID ? null : _parameters.FirstOrDefault(p => p.BuiltInParameter == parameter);

        public ElementId GetTypeId() => _typeId;

        internal void SetTypeId(ElementId typeId) => _typeId = typeId;

        public virtual void ChangeTypeId(ElementId typeId)
        {
            Document.CheckModifiable();
            _typeId = typeId;
        }

        /// <summary>The element's faces as one solid; faces get references when asked for.</summary>
        public GeometryElement get_Geometry(Options options)
        {
            // The options are ignored in this stub: references, non-visible objects and the view
            // make no difference, and the result is always one solid of the element's face loops.
            // Revit instead shapes its geometry by the options.
            if (FaceLoops.Count == 0)
                return null;
            return new GeometryElement(new GeometryObject[] { new Solid(GetFaces()) });
        }

        public GeometryObject GetGeometryObjectFromReference(Reference reference) =>
            reference.FaceIndex >= 0 && reference.FaceIndex < FaceLoops.Count ? GetFaces()[reference.FaceIndex] : null;

        /// <summary>The faces of the element's solid, the same ones until its shape or material changes.</summary>
        internal IList<Face> GetFaces()
        {
            var material = (get_Parameter(BuiltInParameter.STRUCTURAL_MATERIAL_PARAM) ?? Document?.GetElement(GetTypeId())?.get_Parameter(BuiltInParameter.STRUCTURAL_MATERIAL_PARAM))?.AsElementId()
                ?? ElementId.InvalidElementId;
            var shape = string.Join(";", FaceLoops.SelectMany(f => f.SelectMany(l => l)).Select(p => p.ToText())) + "|" + material.Value;
            if (_solidFaces == null || _solidShape != shape)
            {
                _solidFaces = PlanarFace.SolidFaces(Id, FaceLoops);
                foreach (var face in _solidFaces)
                    face.MaterialElementId = material;
                _solidShape = shape;
            }
            return _solidFaces;
        }

        private IList<Face> _solidFaces;
        private string _solidShape;

        /// <summary>Adds a parameter to the element (the stand-in's way of describing a model).</summary>
        internal Parameter AddParameter(string name, StorageType storageType, object value, BuiltInParameter builtIn = BuiltInParameter.INVALID, bool isReadOnly = false)
        {
            var parameter = new Parameter(this, name, storageType, value, builtIn, isReadOnly);
            _parameters.Add(parameter);
            return parameter;
        }

        /// <summary>Adds a built-in parameter whose value is a property of the element; without a setter it is read only.</summary>
        internal Parameter AddComputedParameter(BuiltInParameter builtIn, StorageType storageType, Func<object> get, Action<object> set = null)
        {
            var parameter = AddParameter(LabelUtils.GetLabelFor(builtIn), storageType, null, builtIn, set == null);
            parameter._get = get;
            parameter._set = set;
            return parameter;
        }

        internal virtual void CopyFrom(Element source)
        {
            _name = source._name;
            CategoryValue = source.CategoryValue;
            _levelId = source._levelId;
            _typeId = source._typeId;
            _parameters.AddRange(source._parameters.Where(p => p._get == null).Select(p => p.CopyTo(this)));
            _faces.AddRange(source._faces);
        }

        internal virtual void ReadXml(XElement xml) { }
        internal virtual void WriteXml(XElement xml) { }
    }

    public partial class ElementType : Element
    {
        public virtual string FamilyName => "";

        public virtual ElementType Duplicate(string name)
        {
            Document.CheckModifiable();
            if (new FilteredElementCollector(Document).OfClass(GetType()).Any(e => e.Name == name && ((ElementType)e).FamilyName == FamilyName))
                throw new Exceptions.ArgumentException("The name '" + name + "' is already in use.");
            var copy = (ElementType)Activator.CreateInstance(GetType(), true);
            copy.CopyFrom(this);
            copy.Name = name;
            Document.AddElement(copy);
            return copy;
        }

        /// <summary>A plain picture with the type's name on it.</summary>
        public Bitmap GetPreviewImage(Size size)
        {
            // Revit renders a picture of the type itself; this stub only draws the name, black on
            // white, at least one pixel wide and high.
            var bitmap = new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height));
            using (var g = Graphics.FromImage(bitmap))
            {
                g.Clear(Color.White);
                g.DrawString(Name, SystemFonts.DefaultFont, Brushes.Black, 2, 2);
            }
            return bitmap;
        }
    }

    public partial class Family : Element
    {
        internal readonly List<Parameter> _instanceParameters = new List<Parameter>();

        public ISet<ElementId> GetFamilySymbolIds() =>
            new HashSet<ElementId>(Document.Elements.OfType<FamilySymbol>().Where(s => s.FamilyId == Id).Select(s => s.Id));

        internal override void CopyFrom(Element source)
        {
            base.CopyFrom(source);
            _instanceParameters.AddRange(((Family)source)._instanceParameters.Select(p => p.CopyTo(null)));
        }
    }

    public partial class FamilySymbol : ElementType
    {
        private bool _isActive;

        internal ElementId FamilyId { get; set; } = ElementId.InvalidElementId;

        public Family Family => Document.GetElement(FamilyId) as Family;
        public override string FamilyName => Family?.Name ?? "";
        public bool IsActive => _isActive;

        public void Activate()
        {
            Document.CheckModifiable();
            _isActive = true;
        }

        internal override void CopyFrom(Element source)
        {
            base.CopyFrom(source);
            FamilyId = ((FamilySymbol)source).FamilyId;
            _isActive = ((FamilySymbol)source)._isActive;
        }

        protected override BuiltInCategory DefaultCategory => Family?.CategoryValue ?? BuiltInCategory.INVALID;

        internal override void ReadXml(XElement xml)
        {
            FamilyId = new ElementId(int.Parse((string)xml.Attribute("family")));
            _isActive = (bool?)xml.Attribute("active") ?? false;
        }

        internal override void WriteXml(XElement xml)
        {
            xml.SetAttributeValue("family", FamilyId.Value);
            xml.SetAttributeValue("active", _isActive);
        }
    }

    public partial class Instance : Element
    {
    }

    public partial class FamilyInstance : Instance
    {
        public FamilySymbol Symbol
        {
            get => Document.GetElement(GetTypeId()) as FamilySymbol;
            set => ChangeTypeId(value.Id);
        }

        internal ElementId HostId { get; set; } = ElementId.InvalidElementId;
        public Element Host => Document?.GetElement(HostId);
        public StructuralType StructuralType { get; internal set; }
        public bool HandFlipped { get; internal set; }
        public bool FacingFlipped { get; internal set; }
        public bool Mirrored { get; internal set; }

        /// <summary>The instance's x axis turned by its rotation, reversed when its hand is flipped.</summary>
        public XYZ HandOrientation => Turned(1, 0) * (HandFlipped ? -1 : 1);

        /// <summary>The instance's y axis turned by its rotation, reversed when its facing is flipped.</summary>
        public XYZ FacingOrientation => Turned(0, 1) * (FacingFlipped ? -1 : 1);

        private XYZ Turned(double x, double y)
        {
            var angle = (Location as LocationPoint)?.Rotation ?? 0;
            return new XYZ(x * Math.Cos(angle) - y * Math.Sin(angle), x * Math.Sin(angle) + y * Math.Cos(angle), 0);
        }

        /// <summary>The family instance this one is nested in (model attribute superComponent); null for one placed on its own.</summary>
        internal ElementId SuperComponentId { get; set; } = ElementId.InvalidElementId;

        /// <summary>The face of its host the instance is placed on (model attribute hostFace, e.g. "20/3"); null otherwise.</summary>
        public Reference HostFace { get; internal set; }
        public Element SuperComponent => Document?.GetElement(SuperComponentId);

        public ICollection<ElementId> GetSubComponentIds() =>
            Document.Elements.OfType<FamilyInstance>().Where(f => f.SuperComponentId == Id).Select(f => f.Id).ToList();

        protected override BuiltInCategory DefaultCategory => Symbol?.Category?.BuiltInCategory ?? BuiltInCategory.INVALID;

        internal override void CopyFrom(Element source)
        {
            base.CopyFrom(source);
            HostId = ((FamilyInstance)source).HostId;
            SuperComponentId = ((FamilyInstance)source).SuperComponentId;
            HostFace = ((FamilyInstance)source).HostFace;
            StructuralType = ((FamilyInstance)source).StructuralType;
            HandFlipped = ((FamilyInstance)source).HandFlipped;
            FacingFlipped = ((FamilyInstance)source).FacingFlipped;
            Mirrored = ((FamilyInstance)source).Mirrored;
        }

        internal override void ReadXml(XElement xml)
        {
            HostId = new ElementId(int.Parse((string)xml.Attribute("host") ?? "-1"));
            SuperComponentId = new ElementId(int.Parse((string)xml.Attribute("superComponent") ?? "-1"));
            if (xml.Attribute("hostFace") != null)
            {
                var face = ((string)xml.Attribute("hostFace")).Split('/');
                HostFace = new Reference(new ElementId(int.Parse(face[0])), int.Parse(face[1]));
            }
            StructuralType = (StructuralType)Enum.Parse(typeof(StructuralType), (string)xml.Attribute("structuralType") ?? "NonStructural");
            HandFlipped = (bool?)xml.Attribute("handFlipped") ?? false;
            FacingFlipped = (bool?)xml.Attribute("facingFlipped") ?? false;
            Mirrored = (bool?)xml.Attribute("mirrored") ?? false;
            ReadEndReferences(xml);
            if (StructuralType == StructuralType.Beam)
                AddFramingParameters();
        }

        internal override void WriteXml(XElement xml)
        {
            if (HostId != ElementId.InvalidElementId)
                xml.SetAttributeValue("host", HostId.Value);
            if (SuperComponentId != ElementId.InvalidElementId)
                xml.SetAttributeValue("superComponent", SuperComponentId.Value);
            if (HostFace != null)
                xml.SetAttributeValue("hostFace", HostFace.ElementId.Value + "/" + HostFace.FaceIndex);
            xml.SetAttributeValue("structuralType", StructuralType);
            if (HandFlipped)
                xml.SetAttributeValue("handFlipped", true);
            if (FacingFlipped)
                xml.SetAttributeValue("facingFlipped", true);
            if (Mirrored)
                xml.SetAttributeValue("mirrored", true);
            WriteEndReferences(xml);
        }
    }

    /// <summary>A material; its density and the like are parameters of its own in the model file.</summary>
    public partial class Material : Element
    {
        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Materials;
    }

    public partial class Level : Element
    {
        private double _elevation;

        public double Elevation => _elevation;

        /// <summary>The elevation above the project base point, which the stand-in keeps at zero.</summary>
        public double ProjectElevation => _elevation;

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Levels;

        internal override void ReadXml(XElement xml) => _elevation = (double)xml.Attribute("elevation");
        internal override void WriteXml(XElement xml) => xml.SetAttributeValue("elevation", _elevation);
    }

    public partial class ProjectInfo : Element
    {
        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_ProjectInformation;
    }

    /// <summary>
    /// Where the project stands in the shared coordinates: its point is the shared position of the model's
    /// origin, its rotation the angle from the model's north to true north.
    /// </summary>
    public partial class ProjectLocation : Element
    {
        /// <summary>Takes shared coordinates into the model's; its inverse gives a model point's shared coordinates.</summary>
        public Transform GetTotalTransform()
        {
            var point = Location as LocationPoint;
            var angle = point?.Rotation ?? 0;
            var shared = Transform.Identity;
            shared.BasisX = new XYZ(Math.Cos(angle), Math.Sin(angle), 0);
            shared.BasisY = new XYZ(-Math.Sin(angle), Math.Cos(angle), 0);
            shared.Origin = point?.Point ?? XYZ.Zero;
            return shared.Inverse;
        }
    }

    public partial class HostObject : Element
    {
    }

    public partial class Wall : HostObject
    {
        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Walls;

        /// <summary>The wall's thickness, read from its "Width" parameter.</summary>
        public double Width => LookupParameter("Width")?.AsDouble() ?? 0;

        /// <summary>The side its exterior faces: square to its line, to the left of the way it was drawn.</summary>
        public XYZ Orientation => (Location as LocationCurve)?.Curve is Line line ? XYZ.BasisZ.CrossProduct(line.Direction) : XYZ.BasisY;
    }

    public partial class CeilingAndFloor : HostObject
    {
    }

    public partial class Floor : CeilingAndFloor
    {
        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Floors;
    }

    public partial class RoofBase : HostObject
    {
        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Roofs;
    }

    public partial class FootPrintRoof : RoofBase
    {
    }

    public partial class CurveElement : Element
    {
        public Curve GeometryCurve => (Location as LocationCurve)?.Curve;

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Lines;
    }

    public partial class ModelCurve : CurveElement
    {
    }

    public partial class ModelLine : ModelCurve
    {
    }
}

namespace Autodesk.Revit.DB.Structure
{
    /// <summary>
    /// Only two of Revit's structural types are here; Revit also has Brace, Column, Footing and
    /// UnknownFraming.
    /// </summary>
    public enum StructuralType { NonStructural = 0, Beam = 1 }
}
