// Stand-in for the Revit API: the stand-in's own plain XML model file.
//
// <model title="..." units="Metric|Imperial">
//   <element id="1" class="Level" name="Level 1" elevation="0"/>
//   <element id="2" class="Family" name="Rafter" category="OST_StructuralFraming">
//     <instanceParam name="Comments" storage="String" value=""/>
//   </element>
//   <element id="3" class="FamilySymbol" name="50x150" family="2" active="true">
//     <param name="b" storage="Double" value="0.164"/>
//   </element>
//   <element id="4" class="FamilyInstance" type="3" level="1" structuralType="Beam">
//     <line start="0,0,0" end="10,0,0"/>
//   </element>
//   <binding name="Comments" category="OST_Walls" storage="String"/>     a project parameter: new walls have it too
//   <element id="5" class="FootPrintRoof" level="1">
//     <face><loop>0,0,10 10,0,10 10,5,15 0,5,15</loop></face>
//   </element>
// </model>
//
// Lengths are in feet and angles in radians, as Revit keeps them.
using System;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    internal static class ModelFile
    {
        public static void Read(Document document, XElement model)
        {
            // Revit's Document.Title has no setter and comes from the file. This stub takes the
            // title from the model file's title attribute instead, and keeps the current title
            // when that attribute is absent.
            document.Title = (string)model.Attribute("title") ?? document.Title;
            document.DisplayUnitSystem = (string)model.Attribute("units") == "Imperial" ? DisplayUnit.IMPERIAL : DisplayUnit.METRIC;
            foreach (var xml in model.Elements("element"))
                document.Put(ReadElement(xml));
            foreach (var xml in model.Elements("binding"))
                document._bindings.Add(((string)xml.Attribute("name"), (BuiltInCategory)Enum.Parse(typeof(BuiltInCategory), (string)xml.Attribute("category")),
                    (StorageType)Enum.Parse(typeof(StorageType), (string)xml.Attribute("storage") ?? "String")));
            foreach (var element in document.Elements)
                document.ApplyBindings(element);
        }

        public static XElement Write(Document document)
        {
            var model = new XElement("model",
                new XAttribute("title", document.Title),
                new XAttribute("units", document.DisplayUnitSystem == DisplayUnit.IMPERIAL ? "Imperial" : "Metric"));
            foreach (var element in document.Elements)
                model.Add(WriteElement(element));
            foreach (var binding in document._bindings)
                model.Add(new XElement("binding", new XAttribute("name", binding.Name), new XAttribute("category", binding.Category), new XAttribute("storage", binding.StorageType)));
            return model;
        }

        internal static Element ReadElement(XElement xml)
        {
            var className = (string)xml.Attribute("class");
            var type = typeof(Element).Assembly.GetTypes().FirstOrDefault(t => t.Name == className && typeof(Element).IsAssignableFrom(t))
                ?? throw new FormatException("Unknown element class '" + className + "'.");
            var element = (Element)Activator.CreateInstance(type, true);
            element.Id = new ElementId(int.Parse((string)xml.Attribute("id")));
            element.Name = (string)xml.Attribute("name") ?? "";
            if (xml.Attribute("category") != null)
                element.CategoryValue = (BuiltInCategory)Enum.Parse(typeof(BuiltInCategory), (string)xml.Attribute("category"));
            element.LevelId = new ElementId(int.Parse((string)xml.Attribute("level") ?? "-1"));
            element.SetTypeId(new ElementId(int.Parse((string)xml.Attribute("type") ?? "-1")));
            element.AssemblyInstanceId = new ElementId(int.Parse((string)xml.Attribute("assemblyInstance") ?? "-1"));
            element.OwnerViewId = new ElementId(int.Parse((string)xml.Attribute("ownerView") ?? "-1"));
            foreach (var p in xml.Elements("param"))
                element._parameters.Add(ReadParameter(element, p));
            if (element is Family family)
                foreach (var p in xml.Elements("instanceParam"))
                    family._instanceParameters.Add(ReadParameter(null, p));
            var point = xml.Element("point");
            if (point != null)
                element.Location = new LocationPoint(XYZ.Parse((string)point.Attribute("at"))) { Rotation = (double?)point.Attribute("rotation") ?? 0 };
            var line = xml.Element("line");
            if (line != null)
                element.Location = new LocationCurve(line.Attribute("end") != null
                    ? Line.CreateBound(XYZ.Parse((string)line.Attribute("start")), XYZ.Parse((string)line.Attribute("end")))
                    : Line.CreateUnbound(XYZ.Parse((string)line.Attribute("start")), XYZ.Parse((string)line.Attribute("direction"))));
            foreach (var face in xml.Elements("face"))
                element._faces.Add(face.Elements("loop")
                    .Select(l => (System.Collections.Generic.IList<XYZ>)l.Value.Split(new[] { ' ', '\n', '\t', '\r' }, StringSplitOptions.RemoveEmptyEntries).Select(XYZ.Parse).ToList())
                    .ToList());
            element.ReadXml(xml);
            element.ReadEntities(xml);
            element.ReadJoins(xml);
            return element;
        }

        private static XElement WriteElement(Element element)
        {
            var xml = new XElement("element",
                new XAttribute("id", element.Id.Value),
                new XAttribute("class", element.GetType().Name),
                new XAttribute("name", element.Name ?? ""));
            if (element.CategoryValue != BuiltInCategory.INVALID)
                xml.SetAttributeValue("category", element.CategoryValue);
            if (element.LevelId != ElementId.InvalidElementId)
                xml.SetAttributeValue("level", element.LevelId.Value);
            if (element.GetTypeId() != ElementId.InvalidElementId)
                xml.SetAttributeValue("type", element.GetTypeId().Value);
            if (element.AssemblyInstanceId != ElementId.InvalidElementId)
                xml.SetAttributeValue("assemblyInstance", element.AssemblyInstanceId.Value);
            if (element.OwnerViewId != ElementId.InvalidElementId)
                xml.SetAttributeValue("ownerView", element.OwnerViewId.Value);
            element.WriteXml(xml);
            element.WriteEntities(xml);
            element.WriteJoins(xml);
            foreach (var p in element._parameters.Where(p => p._get == null))
                xml.Add(WriteParameter("param", p));
            if (element is Family family)
                foreach (var p in family._instanceParameters)
                    xml.Add(WriteParameter("instanceParam", p));
            switch (element.Location)
            {
                case LocationPoint point:
                    xml.Add(new XElement("point", new XAttribute("at", point.Point.ToText()), new XAttribute("rotation", point.Rotation)));
                    break;
                case LocationCurve curve when curve.Curve is Line l:
                    xml.Add(l.IsBound
                        ? new XElement("line", new XAttribute("start", l.GetEndPoint(0).ToText()), new XAttribute("end", l.GetEndPoint(1).ToText()))
                        : new XElement("line", new XAttribute("start", l.Origin.ToText()), new XAttribute("direction", l.Direction.ToText())));
                    break;
            }
            foreach (var face in element._faces)
                xml.Add(new XElement("face", face.Select(loop => new XElement("loop", string.Join(" ", loop.Select(p => p.ToText()))))));
            return xml;
        }

        private static Parameter ReadParameter(Element element, XElement xml)
        {
            var storage = (StorageType)Enum.Parse(typeof(StorageType), (string)xml.Attribute("storage") ?? "String");
            var text = (string)xml.Attribute("value");
            object value = null;
            if (text != null)
                switch (storage)
                {
                    case StorageType.Double: value = double.Parse(text, CultureInfo.InvariantCulture); break;
                    case StorageType.Integer: value = int.Parse(text, CultureInfo.InvariantCulture); break;
                    case StorageType.ElementId: value = new ElementId(int.Parse(text, CultureInfo.InvariantCulture)); break;
                    default: value = text; break;
                }
            var builtIn = (BuiltInParameter)Enum.Parse(typeof(BuiltInParameter), (string)xml.Attribute("bip") ?? "INVALID");
            var parameter = new Parameter(element, (string)xml.Attribute("name"), storage, value, builtIn, (bool?)xml.Attribute("readonly") ?? false);
            if (xml.Attribute("spec") != null)
                parameter.Definition.DataType = new ForgeTypeId((string)xml.Attribute("spec"));
            return parameter;
        }

        private static XElement WriteParameter(string tag, Parameter p)
        {
            var xml = new XElement(tag, new XAttribute("name", p.Definition.Name), new XAttribute("storage", p.StorageType));
            if (p._value != null)
                xml.SetAttributeValue("value", p._value is double d ? d.ToString("R", CultureInfo.InvariantCulture)
                    : p._value is ElementId id ? id.Value.ToString() : Convert.ToString(p._value, CultureInfo.InvariantCulture));
            if (p.BuiltInParameter != BuiltInParameter.INVALID)
                xml.SetAttributeValue("bip", p.BuiltInParameter);
            if (p.IsReadOnly)
                xml.SetAttributeValue("readonly", true);
            if (p.Definition.DataType != (p.StorageType == StorageType.String ? SpecTypeId.String.Text : new ForgeTypeId()))
                xml.SetAttributeValue("spec", p.Definition.DataType.TypeId);
            return xml;
        }
    }
}
