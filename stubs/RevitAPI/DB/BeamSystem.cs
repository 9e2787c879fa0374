// Stand-in for the Revit API: beam systems, which lay out beams of one type at a fixed spacing inside a profile.
// The beams run along the system's direction, in the plane of the sketch plane it was made on, between the crossings of
// their line with the profile (so inner loops of the profile leave openings). Their positions across the direction are
// spaced from the beginning or the end of the profile, centred in it, or from the direction line, which is the line
// along the direction through the origin of the sketch plane; a beam on the boundary itself is not made. A system
// made on a sloped sketch plane is a 3D one; its level is the one below the sketch plane's origin.
// Changing the profile, layout or beam type lays the beams out again; the new beams take the instance
// parameter values of the first old beam. The stand-in keeps the beams as hosted by their system, so they go with it.
// The model file keeps <beamSystem direction="x,y,z" origin="x,y,z" normal="x,y,z" beamType="11"
// spacing="2" justify="Beginning" beams="60 61"/> and the profile as <profile start="..." end="..."/> lines.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using Autodesk.Revit.DB.Structure;

namespace Autodesk.Revit.DB
{
    public enum BeamSystemJustifyType { Beginning = 0, Center = 1, End = 2, DirectionLine = 3 }

    public abstract partial class LayoutRule
    {
    }

    public partial class LayoutRuleFixedDistance : LayoutRule
    {
        public LayoutRuleFixedDistance(double distance, BeamSystemJustifyType justifyType)
        {
            if (distance <= 0)
                throw new Exceptions.ArgumentException("The distance must be positive.");
            Distance = distance;
            JustifyType = justifyType;
        }

        public double Distance { get; set; }
        public BeamSystemJustifyType JustifyType { get; set; }
    }

    public partial class BeamSystem : Element
    {
        private List<Curve> _profile = new List<Curve>();
        private XYZ _direction, _origin, _normal;
        private ElementId _beamTypeId = ElementId.InvalidElementId;
        private LayoutRuleFixedDistance _layout = new LayoutRuleFixedDistance(4, BeamSystemJustifyType.Beginning);
        private List<ElementId> _beamIds = new List<ElementId>();

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_StructuralFramingSystem;

        public static BeamSystem Create(Document document, IList<Curve> profile, SketchPlane sketchPlane, XYZ direction, bool is3d)
        {
            var plane = sketchPlane.GetPlane();
            var system = document.AddElement(new BeamSystem
            {
                _profile = profile.ToList(),
                _origin = plane.Origin,
                _normal = plane.Normal,
                _direction = InPlane(direction, plane.Normal),
            });
            var levels = document.Elements.OfType<Level>().OrderBy(l => l.Elevation).ToList();
            system.LevelId = (levels.LastOrDefault(l => l.Elevation <= plane.Origin.Z + 1e-6) ?? levels.FirstOrDefault())?.Id ?? ElementId.InvalidElementId;
            system._beamTypeId = document.Elements.OfType<FamilySymbol>().FirstOrDefault(s => s.Category?.BuiltInCategory == BuiltInCategory.OST_StructuralFraming)?.Id
                ?? throw new Exceptions.InvalidOperationException("No structural framing type is loaded.");
            system.Regenerate();
            return system;
        }

        private static XYZ InPlane(XYZ direction, XYZ normal)
        {
            var d = (direction - normal * direction.DotProduct(normal)).Normalize();
            if (d.IsZeroLength())
                throw new Exceptions.ArgumentException("The direction is perpendicular to the sketch plane.");
            return d;
        }

        public CurveArray Profile
        {
            get
            {
                var array = new CurveArray();
                _profile.ForEach(array.Append);
                return array;
            }
            set
            {
                Document.CheckModifiable();
                _profile = value.ToList();
                Regenerate();
            }
        }

        public XYZ Direction => _direction;

        public LayoutRule LayoutRule
        {
            get => new LayoutRuleFixedDistance(_layout.Distance, _layout.JustifyType);
            set
            {
                Document.CheckModifiable();
                var rule = (LayoutRuleFixedDistance)value;
                _layout = new LayoutRuleFixedDistance(rule.Distance, rule.JustifyType);
                Regenerate();
            }
        }

        public FamilySymbol BeamType
        {
            get => Document.GetElement(_beamTypeId) as FamilySymbol;
            set
            {
                Document.CheckModifiable();
                _beamTypeId = value.Id;
                Regenerate();
            }
        }

        public Level Level
        {
            get => Document.GetElement(LevelId) as Level;
            set
            {
                Document.CheckModifiable();
                LevelId = value.Id;
                foreach (var beam in GetBeamIds().Select(Document.GetElement))
                    beam.LevelId = value.Id;
            }
        }

        public ICollection<ElementId> GetBeamIds() => _beamIds.Where(id => Document.GetElement(id) != null).ToList();

        private void Regenerate()
        {
            var old = GetBeamIds().ToList();
            var template = old.Select(Document.GetElement).FirstOrDefault();
            if (old.Count > 0)
                Document.Delete(old);
            var type = BeamType;
            type.Activate();
            _beamIds = new List<ElementId>();
            foreach (var line in Layout())
            {
                var beam = Document.Create.NewFamilyInstance(line, type, Level, StructuralType.Beam);
                beam.HostId = Id;
                if (template != null)
                    foreach (var p in beam._parameters)
                        if (template.LookupParameter(p.Definition.Name) is Parameter t && t.StorageType == p.StorageType)
                            p._value = t._value;
                _beamIds.Add(beam.Id);
            }
        }

        /// <summary>The beams' lines: for each position across the direction, the stretches of its line inside the profile.</summary>
        private IEnumerable<Line> Layout()
        {
            var across = _normal.CrossProduct(_direction).Normalize();
            var points = _profile.Select(c => c.GetEndPoint(0)).ToList();
            double min = points.Min(p => p.DotProduct(across)), max = points.Max(p => p.DotProduct(across));
            double s = _layout.Distance, eps = 1e-6;
            double start;
            switch (_layout.JustifyType)
            {
                case BeamSystemJustifyType.Beginning: start = min; break;
                case BeamSystemJustifyType.End: start = max; break;
                case BeamSystemJustifyType.Center: start = (min + max) / 2; break;
                default: start = _origin.DotProduct(across); break;
            }
            var first = start + Math.Ceiling((min + eps - start) / s) * s;
            for (var t = first; t < max - eps; t += s)
            {
                var crossings = new List<double>();
                foreach (var curve in _profile)
                {
                    XYZ a = curve.GetEndPoint(0), b = curve.GetEndPoint(1);
                    double ta = a.DotProduct(across), tb = b.DotProduct(across);
                    if ((ta > t) != (tb > t))
                        crossings.Add((a + (b - a) * ((t - ta) / (tb - ta))).DotProduct(_direction));
                }
                crossings.Sort();
                var onPlane = _origin + across * (t - _origin.DotProduct(across));
                for (var i = 0; i + 1 < crossings.Count; i += 2)
                    if (crossings[i + 1] - crossings[i] > eps)
                        yield return Line.CreateBound(onPlane + _direction * (crossings[i] - onPlane.DotProduct(_direction)),
                            onPlane + _direction * (crossings[i + 1] - onPlane.DotProduct(_direction)));
            }
        }

        internal override void ReadXml(XElement xml)
        {
            var system = xml.Element("beamSystem");
            _direction = XYZ.Parse((string)system.Attribute("direction"));
            _origin = XYZ.Parse((string)system.Attribute("origin"));
            _normal = XYZ.Parse((string)system.Attribute("normal"));
            _beamTypeId = new ElementId(int.Parse((string)system.Attribute("beamType")));
            _layout = new LayoutRuleFixedDistance((double)system.Attribute("spacing"),
                (BeamSystemJustifyType)Enum.Parse(typeof(BeamSystemJustifyType), (string)system.Attribute("justify")));
            _beamIds = ((string)system.Attribute("beams")).Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).Select(id => new ElementId(long.Parse(id))).ToList();
            _profile = xml.Elements("profile").Select(p => (Curve)Line.CreateBound(XYZ.Parse((string)p.Attribute("start")), XYZ.Parse((string)p.Attribute("end")))).ToList();
        }

        internal override void WriteXml(XElement xml)
        {
            xml.Add(new XElement("beamSystem", new XAttribute("direction", _direction.ToText()), new XAttribute("origin", _origin.ToText()),
                new XAttribute("normal", _normal.ToText()), new XAttribute("beamType", _beamTypeId.Value),
                new XAttribute("spacing", _layout.Distance), new XAttribute("justify", _layout.JustifyType),
                new XAttribute("beams", string.Join(" ", _beamIds.Select(id => id.Value)))));
            foreach (var curve in _profile)
                xml.Add(new XElement("profile", new XAttribute("start", curve.GetEndPoint(0).ToText()), new XAttribute("end", curve.GetEndPoint(1).ToText())));
        }
    }
}
