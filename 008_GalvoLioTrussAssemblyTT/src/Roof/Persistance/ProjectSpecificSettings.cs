using System;
using System.IO;
using System.Xml.Serialization;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.ExtensibleStorage;
using GalvoLio.Truss.AssemblyTT.RT.TrussData;

namespace GalvoLio.Truss.AssemblyTT.Roof.Persistance
{
    /// <summary>
    /// Settings kept with the project, on its Project Information: the default roof and floor truss types.
    /// </summary>
    public class ProjectSpecificSettings
    {
        private static readonly Guid SchemaGuid = new Guid("0322438f-752e-4983-8f44-c773b7d6c43a");
        private const string DataField = "Data";

        public TrussTypeInfo DefaultType;
        public TrussTypeInfo DefaultFloorTrussType;

        /// <summary>
        /// The settings stored on the project information; where none are stored, new settings when
        /// createIfMissing is set, else defaultSettings.
        /// </summary>
        public static ProjectSpecificSettings GetTrussInstanceInfo(ProjectInfo projectInfo, bool createIfMissing, ProjectSpecificSettings defaultSettings)
        {
            var entity = projectInfo.GetEntity(GetSchema());
            if (entity.IsValid())
            {
                using (var reader = new StringReader(entity.Get<string>(DataField)))
                {
                    return (ProjectSpecificSettings)new XmlSerializer(typeof(ProjectSpecificSettings)).Deserialize(reader);
                }
            }
            return createIfMissing ? new ProjectSpecificSettings() : defaultSettings;
        }

        /// <summary>
        /// Stores the settings on the project information; it needs an open transaction.
        /// </summary>
        public void PersistOn(ProjectInfo projectInfo)
        {
            var writer = new StringWriter();
            new XmlSerializer(typeof(ProjectSpecificSettings)).Serialize(writer, this);
            var entity = new Entity(GetSchema());
            entity.Set(DataField, writer.ToString());
            projectInfo.SetEntity(entity);
        }

        private static Schema GetSchema()
        {
            var schema = Schema.Lookup(SchemaGuid);
            if (schema != null)
            {
                return schema;
            }
            var builder = new SchemaBuilder(SchemaGuid);
            builder.SetSchemaName("ProjectSpecificSettings");
            builder.AddSimpleField(DataField, typeof(string));
            return builder.Finish();
        }
    }
}
