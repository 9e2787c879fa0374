// Stand-in for the Revit API: parts. A wall's part is the rectangle of its face, lengthwise along the wall's line
// and up from its level to its unconnected height; dividing a part by vertical and horizontal lines in the wall's
// plane makes a part of each piece, kept by the PartMaker of the division (deleting it undoes the division).
//   <element id="60" class="Part" host="20" u0="0" u1="30" v0="0" v1="10"/>
//   <element id="61" class="PartMaker" part="60"/>
//   <element id="62" class="Part" host="20" maker="61" u0="0" u1="4" v0="0" v1="8"/>
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public partial class Part : Element
    {
        static Part()
        {
            Document.Dependents.Add((element, id) =>
                element is Part part && (part.HostId == id || part.MakerId == id)
                || element is PartMaker maker && maker.PartId == id);
        }

        internal ElementId HostId { get; set; } = ElementId.InvalidElementId;
        internal ElementId MakerId { get; set; } = ElementId.InvalidElementId;

        /// <summary>The part's extent along the host's line and in height, in feet.</summary>
        internal double U0, U1, V0, V1;

        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Parts;

        /// <summary>The box of the piece of the host's face (its line's side of the wall).</summary>
        public override BoundingBoxXYZ get_BoundingBox(View view)
        {
            var line = (Line)((LocationCurve)Document.GetElement(HostId).Location).Curve;
            var start = line.Evaluate(U0, false);
            var end = line.Evaluate(U1, false);
            return new BoundingBoxXYZ
            {
                Min = new XYZ(Math.Min(start.X, end.X), Math.Min(start.Y, end.Y), V0),
                Max = new XYZ(Math.Max(start.X, end.X), Math.Max(start.Y, end.Y), V1)
            };
        }

        internal override void CopyFrom(Element source)
        {
            base.CopyFrom(source);
            var part = (Part)source;
            HostId = part.HostId;
            MakerId = part.MakerId;
            U0 = part.U0; U1 = part.U1; V0 = part.V0; V1 = part.V1;
        }

        internal override void ReadXml(XElement xml)
        {
            HostId = new ElementId(long.Parse((string)xml.Attribute("host") ?? "-1"));
            MakerId = new ElementId(long.Parse((string)xml.Attribute("maker") ?? "-1"));
            U0 = (double)xml.Attribute("u0"); U1 = (double)xml.Attribute("u1");
            V0 = (double)xml.Attribute("v0"); V1 = (double)xml.Attribute("v1");
        }

        internal override void WriteXml(XElement xml)
        {
            xml.SetAttributeValue("host", HostId.Value);
            if (MakerId != ElementId.InvalidElementId)
                xml.SetAttributeValue("maker", MakerId.Value);
            foreach (var value in new[] { ("u0", U0), ("u1", U1), ("v0", V0), ("v1", V1) })
                xml.SetAttributeValue(value.Item1, value.Item2.ToString("R", CultureInfo.InvariantCulture));
        }
    }

    public partial class PartMaker : Element
    {
        internal ElementId PartId { get; set; } = ElementId.InvalidElementId;

        internal override void ReadXml(XElement xml) => PartId = new ElementId(long.Parse((string)xml.Attribute("part")));

        internal override void WriteXml(XElement xml) => xml.SetAttributeValue("part", PartId.Value);
    }

    public static partial class PartUtils
    {
        public static bool AreElementsValidForCreateParts(Document document, ICollection<ElementId> elementIds) =>
            elementIds.All(id => document.GetElement(id) is Wall wall && wall.Location is LocationCurve curve && curve.Curve is Line);

        /// <summary>Makes one part of each wall; a wall that has parts already keeps them.</summary>
        public static void CreateParts(Document document, ICollection<ElementId> hostIds)
        {
            if (!AreElementsValidForCreateParts(document, hostIds))
                throw new Exceptions.ArgumentException("The elements can't be divided into parts.");
            foreach (var id in hostIds.Where(id => !HasAssociatedParts(document, id)))
            {
                var wall = (Wall)document.GetElement(id);
                var bottom = (document.GetElement(wall.LevelId) as Level)?.Elevation ?? 0;
                var height = wall.get_Parameter(BuiltInParameter.WALL_USER_HEIGHT_PARAM)?.AsDouble() ?? 0;
                document.AddElement(new Part { HostId = id, U0 = 0, U1 = ((LocationCurve)wall.Location).Curve.Length, V0 = bottom, V1 = bottom + height });
            }
        }

        public static bool HasAssociatedParts(Document document, ElementId hostOrPartId) =>
            GetAssociatedParts(document, hostOrPartId, true, true).Count > 0;

        /// <summary>
        /// The parts made of a host, or a part's pieces. Without includeAllChildren, only the parts made of the host
        /// itself; without includePartsWithAssociatedParts, only parts that are not divided.
        /// </summary>
        public static ICollection<ElementId> GetAssociatedParts(Document document, ElementId hostOrPartId, bool includePartsWithAssociatedParts, bool includeAllChildren)
        {
            var parts = document.Elements.OfType<Part>().ToList();
            var result = new List<Part>();
            var next = parts.Where(p => p.HostId == hostOrPartId && p.MakerId == ElementId.InvalidElementId
                || (document.GetElement(p.MakerId) as PartMaker)?.PartId == hostOrPartId).ToList();
            while (next.Count > 0)
            {
                result.AddRange(next);
                if (!includeAllChildren)
                    break;
                var makers = new HashSet<ElementId>(document.Elements.OfType<PartMaker>().Where(m => next.Any(p => p.Id == m.PartId)).Select(m => m.Id));
                next = parts.Where(p => makers.Contains(p.MakerId)).ToList();
            }
            return result.Where(p => includePartsWithAssociatedParts || GetAssociatedPartMaker(document, p.Id) == null).Select(p => p.Id).ToList();
        }

        public static PartMaker GetAssociatedPartMaker(Document document, ElementId partId) =>
            document.Elements.OfType<PartMaker>().FirstOrDefault(m => m.PartId == partId);

        /// <summary>
        /// Divides each part by the lines: a vertical line cuts it where the line stands along the host, a horizontal
        /// one at its height. Only walls' parts that are not divided yet, one PartMaker for each.
        /// </summary>
        public static PartMaker DivideParts(Document document, ICollection<ElementId> elementIdsToDivide, ICollection<ElementId> intersectingReferenceIds, IList<Curve> curveArray, ElementId sketchPlaneId)
        {
            PartMaker result = null;
            foreach (var part in elementIdsToDivide.Select(document.GetElement).Cast<Part>())
            {
                if (GetAssociatedPartMaker(document, part.Id) != null)
                    throw new Exceptions.ArgumentException("The part is divided already.");
                var line = (Line)((LocationCurve)document.GetElement(part.HostId).Location).Curve;
                var cutsU = new List<double> { part.U0, part.U1 };
                var cutsV = new List<double> { part.V0, part.V1 };
                foreach (var curve in curveArray.OfType<Line>())
                {
                    if (Math.Abs(curve.Direction.Z) > 1 - 1e-9)
                        cutsU.Add((curve.Origin - line.GetEndPoint(0)).DotProduct(line.Direction));
                    else if (Math.Abs(curve.Direction.Z) < 1e-9)
                        cutsV.Add(curve.Origin.Z);
                }
                var us = cutsU.Where(u => u >= part.U0 && u <= part.U1).OrderBy(u => u).Distinct().ToList();
                var vs = cutsV.Where(v => v >= part.V0 && v <= part.V1).OrderBy(v => v).Distinct().ToList();
                result = document.AddElement(new PartMaker { PartId = part.Id });
                for (var i = 0; i + 1 < us.Count; i++)
                    for (var j = 0; j + 1 < vs.Count; j++)
                        if (us[i + 1] - us[i] > 1e-9 && vs[j + 1] - vs[j] > 1e-9)
                            document.AddElement(new Part { HostId = part.HostId, MakerId = result.Id, U0 = us[i], U1 = us[i + 1], V0 = vs[j], V1 = vs[j + 1] });
            }
            return result;
        }
    }
}
