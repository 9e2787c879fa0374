/*
 * Keeps one marking record per element in Revit extensible storage under a fixed schema GUID. The
 * provider looks the schema up by that GUID and builds it, with a string and an int field, only
 * when the lookup finds nothing. The wrapper reads and writes those fields by the property names
 * of SMOneByOneElementNumber, so those names and the field names must stay the same. Save changes
 * the model, so it must run inside an open transaction, as the marker does.
 */
using System;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.ExtensibleStorage;
using GalvoLio.ElementUtils.ExtensibleStorageUtils;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Persistance.Schemas
{
    /// <summary>
    /// Plain carrier of one element's record between the schema wrapper and its callers.
    /// </summary>
    public class SMOneByOneElementNumber
    {
        public string ConfigName { get; set; }

        public int Number { get; set; }
    }

    /// <summary>
    /// The number an element was marked with one by one, and by which configuration, kept on the element
    /// in extensible storage.
    /// </summary>
    public class SMOneByOneElementNumberSchema
    {
        private readonly Schema _schema;

        public SMOneByOneElementNumberSchema(Schema schema)
        {
            _schema = schema;
        }

        public bool HasInfo(Element element)
        {
            // Revit returns an invalid entity when the element has no record under this schema.
            return element.GetEntity(_schema).IsValid();
        }

        /// <summary>
        /// The element's number; null when it has none.
        /// </summary>
        public SMOneByOneElementNumber Load(Element element)
        {
            var entity = element.GetEntity(_schema);
            if (!entity.IsValid())
                return null;
            // Field names come from the property names, the same ones the provider used to build
            // the schema.
            return new SMOneByOneElementNumber { ConfigName = entity.Get<string>(nameof(SMOneByOneElementNumber.ConfigName)), Number = entity.Get<int>(nameof(SMOneByOneElementNumber.Number)) };
        }

        public void Save(Element element, SMOneByOneElementNumber number)
        {
            // A new entity replaces any record the element had, so marking an element again
            // overwrites its previous number and configuration.
            var entity = new Entity(_schema);
            entity.Set(nameof(SMOneByOneElementNumber.ConfigName), number.ConfigName);
            entity.Set(nameof(SMOneByOneElementNumber.Number), number.Number);
            element.SetEntity(entity);
        }
    }

    public class SMOneByOneElementNumberSchemaProvider
    {
        /// <summary>
        /// Records stored earlier are found again only through this same GUID.
        /// </summary>
        public const string SchemaGuid = "aac130ae-5d47-44bc-8f47-e03e1e85c870";

        public SMOneByOneElementNumberSchema Provide()
        {
            // The builder below runs only when no schema with this GUID is found.
            var schema = SchemaUtils.GetSchema(new Guid(SchemaGuid));
            if (schema == null)
            {
                var builder = new SchemaBuilder(new Guid(SchemaGuid)).SetSchemaName("SMOneByOneElementNumber");
                builder.AddSimpleField(nameof(SMOneByOneElementNumber.ConfigName), typeof(string));
                builder.AddSimpleField(nameof(SMOneByOneElementNumber.Number), typeof(int));
                // Finish registers the schema, so later calls find it through the lookup above.
                schema = builder.Finish();
            }
            return new SMOneByOneElementNumberSchema(schema);
        }
    }
}
