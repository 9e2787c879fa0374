// Stand-in for the Revit API: extensible storage, data an add-in keeps on an element under a schema of its own.
// The model file keeps it as <entity schema="guid"><field name="..." value="..."/></entity> in the element.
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

        internal static Schema Register(Schema schema) => Schemas[schema.GUID] = schema;
    }

    public partial class FieldBuilder
    {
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

        public FieldBuilder AddSimpleField(string fieldName, Type fieldType) => new FieldBuilder();

        public Schema Finish() => Schema.Register(new Schema(_guid, _name));
    }

    public partial class Entity
    {
        internal readonly Dictionary<string, string> _values;

        public Entity(Schema schema) : this(schema, new Dictionary<string, string>()) { }

        internal Entity(Schema schema, Dictionary<string, string> values)
        {
            Schema = schema;
            _values = values;
        }

        public Schema Schema { get; }

        public bool IsValid() => Schema != null;

        public FieldType Get<FieldType>(string fieldName) =>
            _values.TryGetValue(fieldName, out var text) ? (FieldType)Convert.ChangeType(text, typeof(FieldType), CultureInfo.InvariantCulture) : default;

        public void Set<FieldType>(string fieldName, FieldType value) =>
            _values[fieldName] = Convert.ToString(value, CultureInfo.InvariantCulture);
    }
}

namespace Autodesk.Revit.DB
{
    public partial class Element
    {
        private readonly Dictionary<Guid, Dictionary<string, string>> _entities = new Dictionary<Guid, Dictionary<string, string>>();

        /// <summary>The element's entity of the schema; an invalid entity when the element has none.</summary>
        public Entity GetEntity(Schema schema) =>
            _entities.TryGetValue(schema.GUID, out var values) ? new Entity(schema, new Dictionary<string, string>(values)) : new Entity(null);

        public void SetEntity(Entity entity)
        {
            Document?.CheckModifiable();
            _entities[entity.Schema.GUID] = new Dictionary<string, string>(entity._values);
        }

        public bool DeleteEntity(Schema schema)
        {
            Document?.CheckModifiable();
            return _entities.Remove(schema.GUID);
        }

        internal void ReadEntities(XElement xml)
        {
            foreach (var entity in xml.Elements("entity"))
                _entities[Guid.Parse((string)entity.Attribute("schema"))] =
                    entity.Elements("field").ToDictionary(f => (string)f.Attribute("name"), f => (string)f.Attribute("value"));
        }

        internal void WriteEntities(XElement xml)
        {
            foreach (var entity in _entities)
                xml.Add(new XElement("entity", new XAttribute("schema", entity.Key),
                    entity.Value.Select(f => new XElement("field", new XAttribute("name", f.Key), new XAttribute("value", f.Value)))));
        }
    }
}
