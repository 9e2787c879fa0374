// Stand-in for the Revit API: extensible storage, data an add-in keeps on an element under a schema of its own.
// The model file keeps it as <entity schema="guid"><field name="..." value="..."/></entity> in the element; a map
// field keeps its pairs as <field name="..."><item key="..." value="..."/></field>.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;
using Autodesk.Revit.DB.ExtensibleStorage;

namespace Autodesk.Revit.DB.ExtensibleStorage
{
    public partial class Schema
    {
        private static readonly Dictionary<Guid, Schema> Schemas = new Dictionary<Guid, Schema>();

        internal Schema(Guid guid, string name)
        {
            GUID = guid;
            SchemaName = name;
        }

        public Guid GUID { get; }
        public string SchemaName { get; }

        public static Schema Lookup(Guid guid) => Schemas.TryGetValue(guid, out var schema) ? schema : null;

        /// <summary>
        /// Any name gives a field here, even one the schema never added; Revit gives null for a
        /// name its schema lacks.
        /// </summary>
        public Field GetField(string fieldName) => new Field(fieldName);

        internal static Schema Register(Schema schema) => Schemas[schema.GUID] = schema;
    }

    public enum AccessLevel { Public = 1, Vendor = 2, Application = 3 }

    public partial class Field
    {
        internal Field(string fieldName) { FieldName = fieldName; }
        public string FieldName { get; }
    }

    public partial class FieldBuilder
    {
        public FieldBuilder SetDocumentation(string documentation) => this;
    }

    public partial class SchemaBuilder
    {
        private readonly Guid _guid;
        private string _name = "";

        public SchemaBuilder(Guid guid) { _guid = guid; }

        public SchemaBuilder SetSchemaName(string name)
        {
            _name = name;
            return this;
        }

        /// <summary>
        /// Neither the field nor its types are recorded, so an entity here takes any field name and
        /// value type; Revit keeps the schema's fields and throws on a field the schema lacks.
        /// </summary>
        public FieldBuilder AddSimpleField(string fieldName, Type fieldType) => new FieldBuilder();

        public FieldBuilder AddMapField(string fieldName, Type keyType, Type valueType) => new FieldBuilder();

        /// <summary>
        /// Access levels, the vendor id and documentation are ignored here, so no read or write is
        /// ever checked against them, unlike Revit.
        /// </summary>
        public SchemaBuilder SetReadAccessLevel(AccessLevel level) => this;

        public SchemaBuilder SetWriteAccessLevel(AccessLevel level) => this;

        public SchemaBuilder SetVendorId(string vendorId) => this;

        public SchemaBuilder SetDocumentation(string documentation) => this;

        public Schema Finish() => Schema.Register(new Schema(_guid, _name));
    }

    public partial class Entity
    {
        internal readonly Dictionary<string, string> _values;
        internal readonly Dictionary<string, Dictionary<string, string>> _maps;

        public Entity(Schema schema) : this(schema, new Dictionary<string, string>(), new Dictionary<string, Dictionary<string, string>>()) { }

        internal Entity(Schema schema, Dictionary<string, string> values, Dictionary<string, Dictionary<string, string>> maps)
        {
            Schema = schema;
            _values = values;
            _maps = maps;
        }

        public Schema Schema { get; }

        public bool IsValid() => Schema != null;

        public FieldType Get<FieldType>(string fieldName)
        {
            if (typeof(FieldType) == typeof(IDictionary<string, string>))
                return (FieldType)(object)(_maps.TryGetValue(fieldName, out var map) ? new Dictionary<string, string>(map) : new Dictionary<string, string>());
            return _values.TryGetValue(fieldName, out var text) ? (FieldType)Convert.ChangeType(text, typeof(FieldType), CultureInfo.InvariantCulture) : default;
        }

        public FieldType Get<FieldType>(Field field) => Get<FieldType>(field.FieldName);

        public void Set<FieldType>(string fieldName, FieldType value)
        {
            if (value is IDictionary<string, string> map)
                _maps[fieldName] = new Dictionary<string, string>(map);
            else
                _values[fieldName] = Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        public void Set<FieldType>(Field field, FieldType value) => Set(field.FieldName, value);
    }
}

namespace Autodesk.Revit.DB
{
    public partial class Element
    {
        private readonly Dictionary<Guid, Entity> _entities = new Dictionary<Guid, Entity>();

        /// <summary>The element's entity of the schema; an invalid entity when the element has none.</summary>
        public Entity GetEntity(Schema schema) =>
            _entities.TryGetValue(schema.GUID, out var entity) ? Copy(schema, entity) : new Entity(null);

        public void SetEntity(Entity entity)
        {
            Document?.CheckModifiable();
            _entities[entity.Schema.GUID] = Copy(entity.Schema, entity);
        }

        private static Entity Copy(Schema schema, Entity entity) =>
            new Entity(schema, new Dictionary<string, string>(entity._values), entity._maps.ToDictionary(m => m.Key, m => new Dictionary<string, string>(m.Value)));

        public bool DeleteEntity(Schema schema)
        {
            Document?.CheckModifiable();
            return _entities.Remove(schema.GUID);
        }

        internal void ReadEntities(XElement xml)
        {
            foreach (var entity in xml.Elements("entity"))
            {
                var fields = entity.Elements("field").ToList();
                // A schema known only from the model file gets an empty name here, while Revit
                // keeps the name the schema was built with.
                var guid = Guid.Parse((string)entity.Attribute("schema"));
                // A model knows the schemas of the data it keeps, as a Revit document does.
                if (Schema.Lookup(guid) == null)
                    Schema.Register(new Schema(guid, ""));
                _entities[guid] = new Entity(null,
                    fields.Where(f => f.Attribute("value") != null).ToDictionary(f => (string)f.Attribute("name"), f => (string)f.Attribute("value")),
                    fields.Where(f => f.Attribute("value") == null).ToDictionary(f => (string)f.Attribute("name"),
                        f => f.Elements("item").ToDictionary(i => (string)i.Attribute("key"), i => (string)i.Attribute("value"))));
            }
        }

        internal void WriteEntities(XElement xml)
        {
            foreach (var entity in _entities)
                xml.Add(new XElement("entity", new XAttribute("schema", entity.Key),
                    entity.Value._values.Select(f => new XElement("field", new XAttribute("name", f.Key), new XAttribute("value", f.Value))),
                    entity.Value._maps.Select(m => new XElement("field", new XAttribute("name", m.Key),
                        m.Value.Select(i => new XElement("item", new XAttribute("key", i.Key), new XAttribute("value", i.Value)))))));
        }
    }
}
