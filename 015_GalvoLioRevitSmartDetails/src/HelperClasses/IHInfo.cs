using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.ExtensibleStorage;

namespace GalvoLio.Revit.SmartDetails.HelperClasses
{
    public class ElementGravityPoint
    {
        /// <summary>
        /// The unique id of the gravity point inserted for the element; empty when it has none.
        /// </summary>
        public string InsertedGravityPointGuid { get; set; } = "";
    }

    /// <summary>
    /// What the details inserted into an element keep on it: the configuration and its revision, the element's
    /// unique id and location at that time, the details and the gravity point.
    /// </summary>
    public class IHInfo
    {
        private static readonly Guid SchemaGuid = new Guid("5C1B7A0E-3D52-4E8B-9B6A-2F7D0C4E8A15");

        public string ConfigurationName { get; set; } = "";
        public int ConfigurationRevision { get; set; }
        public string ElementUniqueId { get; set; } = "";
        public string GeometryKey { get; set; } = "";
        public List<ElementId> DetailIds { get; set; } = new List<ElementId>();
        public ElementGravityPoint ElementGravityPoint { get; set; } = new ElementGravityPoint();

        public bool HasAnyConfigurationsInserted()
        {
            return !string.IsNullOrEmpty(ConfigurationName);
        }

        /// <summary>
        /// The element's location as text: a change of it is a change of the element's geometry.
        /// </summary>
        public static string GetGeometryKey(Element element)
        {
            switch (element.Location)
            {
                case LocationCurve curve:
                    return curve.Curve.GetEndPoint(0) + " " + curve.Curve.GetEndPoint(1);
                case LocationPoint point:
                    return point.Point.ToString();
                default:
                    return "";
            }
        }

        public static Schema GetSchema()
        {
            Schema schema = Schema.Lookup(SchemaGuid);
            if (schema != null)
                return schema;
            var builder = new SchemaBuilder(SchemaGuid);
            builder.SetSchemaName("SmartDetailsInfo");
            foreach (string field in new[] { "ConfigurationName", "ElementUniqueId", "GeometryKey", "DetailIds", "GravityPointGuid" })
                builder.AddSimpleField(field, typeof(string));
            builder.AddSimpleField("ConfigurationRevision", typeof(int));
            return builder.Finish();
        }

        /// <summary>
        /// The info kept on the element; null when it has none.
        /// </summary>
        public static IHInfo GetPersisted(Element element)
        {
            Entity entity = element.GetEntity(GetSchema());
            if (!entity.IsValid())
                return null;
            return new IHInfo
            {
                ConfigurationName = entity.Get<string>("ConfigurationName") ?? "",
                ConfigurationRevision = entity.Get<int>("ConfigurationRevision"),
                ElementUniqueId = entity.Get<string>("ElementUniqueId") ?? "",
                GeometryKey = entity.Get<string>("GeometryKey") ?? "",
                DetailIds = (entity.Get<string>("DetailIds") ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(x => new ElementId(long.Parse(x))).ToList(),
                ElementGravityPoint = new ElementGravityPoint { InsertedGravityPointGuid = entity.Get<string>("GravityPointGuid") ?? "" },
            };
        }

        public void Persist(Element element)
        {
            var entity = new Entity(GetSchema());
            entity.Set("ConfigurationName", ConfigurationName);
            entity.Set("ConfigurationRevision", ConfigurationRevision);
            entity.Set("ElementUniqueId", ElementUniqueId);
            entity.Set("GeometryKey", GeometryKey);
            entity.Set("DetailIds", string.Join(",", DetailIds.Select(x => x.Value)));
            entity.Set("GravityPointGuid", ElementGravityPoint.InsertedGravityPointGuid);
            element.SetEntity(entity);
        }
    }
}
