using System;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.ExtensibleStorage;
using GalvoLio.ElementUtils.ExtensibleStorageUtils;

namespace GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.ElementData
{
    /// <summary>
    /// What sorting left on an element, kept on it in extensible storage: its place in the order, the
    /// mark written and the parameter it was written into.
    /// </summary>
    public class SMElementData
    {
        public const string Schema_GUID = "38f8145a-88de-4a2e-88c6-17146f53cec6";

        public int Number { get; set; }

        public string Mark { get; set; }

        public string ParameterName { get; set; }

        public static Schema GetSchema()
        {
            var schema = SchemaUtils.GetSchema(new Guid(Schema_GUID));
            if (schema != null)
                return schema;
            var builder = new SchemaBuilder(new Guid(Schema_GUID)).SetSchemaName("SMElementData");
            builder.AddSimpleField(nameof(Number), typeof(int));
            builder.AddSimpleField(nameof(Mark), typeof(string));
            builder.AddSimpleField(nameof(ParameterName), typeof(string));
            return builder.Finish();
        }

        /// <summary>
        /// The element's sort data, null when it has none.
        /// </summary>
        public static SMElementData Load(Element element)
        {
            var entity = element.GetEntity(GetSchema());
            if (!entity.IsValid())
                return null;
            return new SMElementData
            {
                Number = entity.Get<int>(nameof(Number)),
                Mark = entity.Get<string>(nameof(Mark)),
                ParameterName = entity.Get<string>(nameof(ParameterName)),
            };
        }

        public void Save(Element element)
        {
            var entity = new Entity(GetSchema());
            entity.Set(nameof(Number), Number);
            entity.Set(nameof(Mark), Mark);
            entity.Set(nameof(ParameterName), ParameterName);
            element.SetEntity(entity);
        }
    }
}
