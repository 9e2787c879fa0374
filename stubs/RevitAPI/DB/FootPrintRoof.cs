// Stand-in for the Revit API: what a footprint roof knows of the lines of its footprint sketch.
// The model file keeps each line's roof properties in the roof, as
// <footprint line="61" definesSlope="true" slopeAngle="0.52" overhang="1.5"/>; "overhang" is there only for a
// line made by picking a wall. Slope angles are in radians.
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public partial class FootPrintRoof
    {
        private sealed class FootprintLine
        {
            public ElementId LineId;
            public bool DefinesSlope;
            public double SlopeAngle;
            public double? Overhang;
        }

        private readonly List<FootprintLine> _footprint = new List<FootprintLine>();

        private FootprintLine Line(ModelCurve curve) =>
            _footprint.FirstOrDefault(l => l.LineId == curve.Id)
            ?? throw new Exceptions.ArgumentException("The curve is not a line of the roof's footprint.");

        public bool get_DefinesSlope(ModelCurve curve) => Line(curve).DefinesSlope;

        public double get_SlopeAngle(ModelCurve curve) => Line(curve).SlopeAngle;

        public double get_Overhang(ModelCurve curve) =>
            Line(curve).Overhang ?? throw new Exceptions.InvalidOperationException("The line was not made by picking a wall.");

        internal override void ReadXml(XElement xml)
        {
            base.ReadXml(xml);
            foreach (var line in xml.Elements("footprint"))
                _footprint.Add(new FootprintLine
                {
                    LineId = new ElementId(int.Parse((string)line.Attribute("line"))),
                    DefinesSlope = (bool?)line.Attribute("definesSlope") ?? false,
                    SlopeAngle = (double?)line.Attribute("slopeAngle") ?? 0,
                    Overhang = (double?)line.Attribute("overhang"),
                });
        }

        internal override void WriteXml(XElement xml)
        {
            base.WriteXml(xml);
            foreach (var line in _footprint)
                xml.Add(new XElement("footprint", new XAttribute("line", line.LineId.Value), new XAttribute("definesSlope", line.DefinesSlope),
                    new XAttribute("slopeAngle", line.SlopeAngle), line.Overhang == null ? null : new XAttribute("overhang", line.Overhang)));
        }
    }
}
