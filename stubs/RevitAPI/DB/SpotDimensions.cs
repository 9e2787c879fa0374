// Stand-in for the Revit API: spot elevations, the height of a point of an element shown in a view.
//   <element id="41" class="SpotDimension" ownerView="10" point="0,0,3"><ref to="20/5"/></element>
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public partial class SpotDimension : Dimension
    {
        /// <summary>The point whose elevation the spot shows.</summary>
        public XYZ ReferencePoint { get; private set; } = XYZ.Zero;

        public new double? Value => ReferencePoint.Z;

        internal override void ReadXml(XElement xml)
        {
            base.ReadXml(xml);
            ReferencePoint = xml.Attribute("point") != null ? XYZ.Parse((string)xml.Attribute("point")) : XYZ.Zero;
        }

        internal override void WriteXml(XElement xml)
        {
            base.WriteXml(xml);
            xml.SetAttributeValue("point", ReferencePoint.ToText());
        }

        internal static SpotDimension Create(Document document, View view, Reference reference, XYZ refPoint, XYZ end)
        {
            var spot = new SpotDimension { ReferencePoint = refPoint, OwnerViewId = view.Id, Location = new LocationCurve(Line.CreateBound(refPoint, end)) };
            spot._references.Add(reference);
            return document.AddElement(spot);
        }
    }
}

namespace Autodesk.Revit.Creation
{
    using Autodesk.Revit.DB;

    public partial class Document
    {
        /// <summary>A spot showing the elevation of the reference point, drawn from the point to its end.</summary>
        public SpotDimension NewSpotElevation(View view, Reference reference, XYZ origin, XYZ bend, XYZ end, XYZ refPt, bool hasLeader) =>
            SpotDimension.Create(_document, view, reference, refPt, end);
    }
}
