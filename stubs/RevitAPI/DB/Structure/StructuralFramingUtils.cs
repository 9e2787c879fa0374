// Stand-in for the Revit API: reference planes, and the ends of framing elements set to a reference. Setting an end
// reference cuts the end by the plane: the end of the beam's location line moves to where its axis meets the plane,
// and the beam keeps the reference. The model file keeps a reference plane as <referencePlane bubbleEnd="x,y,z"
// freeEnd="x,y,z" cutVec="x,y,z"/> and a beam's end references as <endReference end="0" element="70"/>.
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public partial class ReferencePlane : Element
    {
        private XYZ _bubbleEnd, _freeEnd, _cutVec;

        public XYZ Normal => (_freeEnd - _bubbleEnd).CrossProduct(_cutVec).Normalize();

        public Plane GetPlane() => Plane.CreateByNormalAndOrigin(Normal, _bubbleEnd);

        public Reference GetReference() => new Reference(Id);

        internal override void ReadXml(XElement xml)
        {
            var plane = xml.Element("referencePlane");
            _bubbleEnd = XYZ.Parse((string)plane.Attribute("bubbleEnd"));
            _freeEnd = XYZ.Parse((string)plane.Attribute("freeEnd"));
            _cutVec = XYZ.Parse((string)plane.Attribute("cutVec"));
        }

        internal override void WriteXml(XElement xml) =>
            xml.Add(new XElement("referencePlane", new XAttribute("bubbleEnd", _bubbleEnd.ToText()),
                new XAttribute("freeEnd", _freeEnd.ToText()), new XAttribute("cutVec", _cutVec.ToText())));

        internal static ReferencePlane Create(Document document, XYZ bubbleEnd, XYZ freeEnd, XYZ cutVec)
        {
            if (bubbleEnd.IsAlmostEqualTo(freeEnd) || (freeEnd - bubbleEnd).CrossProduct(cutVec).IsZeroLength())
                throw new Exceptions.ArgumentException("The points and the cut vector do not define a plane.");
            return document.AddElement(new ReferencePlane { _bubbleEnd = bubbleEnd, _freeEnd = freeEnd, _cutVec = cutVec });
        }
    }

    public partial class FamilyInstance
    {
        internal readonly ElementId[] _endReferences = { ElementId.InvalidElementId, ElementId.InvalidElementId };

        internal void ReadEndReferences(XElement xml)
        {
            foreach (var end in xml.Elements("endReference"))
                _endReferences[(int)end.Attribute("end")] = new ElementId(long.Parse((string)end.Attribute("element")));
        }

        internal void WriteEndReferences(XElement xml)
        {
            for (var end = 0; end < 2; end++)
                if (_endReferences[end] != ElementId.InvalidElementId)
                    xml.Add(new XElement("endReference", new XAttribute("end", end), new XAttribute("element", _endReferences[end].Value)));
        }
    }
}

namespace Autodesk.Revit.DB.Structure
{
    public static partial class StructuralFramingUtils
    {
        public static void SetEndReference(FamilyInstance familyInstance, int end, Reference pick)
        {
            var document = familyInstance.Document;
            document.CheckModifiable();
            if (!(document.GetElement(pick) is ReferencePlane referencePlane) || !(familyInstance.Location is LocationCurve location) || (end != 0 && end != 1))
                throw new Exceptions.ArgumentException("The reference is not valid for the end of this framing element.");
            XYZ p0 = location.Curve.GetEndPoint(0), p1 = location.Curve.GetEndPoint(1);
            var plane = referencePlane.GetPlane();
            var along = (p1 - p0).DotProduct(plane.Normal);
            if (System.Math.Abs(along) < 1e-9)
                throw new Exceptions.ArgumentException("The framing element is parallel to the reference.");
            var point = p0 + (p1 - p0) * ((plane.Origin - p0).DotProduct(plane.Normal) / along);
            location.Curve = end == 0 ? Line.CreateBound(point, p1) : Line.CreateBound(p0, point);
            familyInstance._endReferences[end] = referencePlane.Id;
        }

        public static Reference GetEndReference(FamilyInstance familyInstance, int end)
        {
            var element = familyInstance.Document.GetElement(familyInstance._endReferences[end]);
            return element == null ? null : new Reference(element.Id);
        }
    }
}

namespace Autodesk.Revit.Creation
{
    using Autodesk.Revit.DB;

    public partial class Document
    {
        /// <summary>
        /// This stub ignores pView, whereas Revit takes it as the view in which the new reference
        /// plane is created.
        /// </summary>
        public ReferencePlane NewReferencePlane(XYZ bubbleEnd, XYZ freeEnd, XYZ cutVec, View pView) =>
            ReferencePlane.Create(_document, bubbleEnd, freeEnd, cutVec);
    }
}
