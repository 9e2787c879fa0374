using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Xml.Serialization;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.ExtensibleStorage;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ExtendedData
{
    /// <summary>
    /// What an assembly keeps of the shop-drawing configuration it was made or last updated with: the
    /// configuration's name and date, when the update ran, and the dimensioning configuration.
    /// </summary>
    public class AssemblyInfo
    {
        public AssemblyInfo(DateTime updated, DateTime configurationDate, string configurationName, string dimensioningConfigurationId)
        {
            Updated = updated;
            ConfigurationDate = configurationDate;
            ConfigurationName = configurationName;
            DimensioningConfigurationId = dimensioningConfigurationId;
        }

        public DateTime Updated { get; }
        public DateTime ConfigurationDate { get; }
        public string ConfigurationName { get; }
        public string DimensioningConfigurationId { get; }

        public void Persist(AssemblyInstance assembly)
        {
            var entity = AssemblyPersistence.GetEntity(assembly);
            entity.Set(nameof(Updated), Updated.ToString("o", CultureInfo.InvariantCulture));
            entity.Set(nameof(ConfigurationDate), ConfigurationDate.ToString("o", CultureInfo.InvariantCulture));
            entity.Set(nameof(ConfigurationName), ConfigurationName ?? "");
            entity.Set(nameof(DimensioningConfigurationId), DimensioningConfigurationId ?? "-1");
            assembly.SetEntity(entity);
        }

        /// <summary>
        /// The info the assembly keeps; null when it keeps none.
        /// </summary>
        public static AssemblyInfo Get(AssemblyInstance assembly)
        {
            var entity = assembly.GetEntity(AssemblyPersistence.GetSchema());
            if (!entity.IsValid() || entity.Get<string>(nameof(ConfigurationName)) == null)
                return null;
            return new AssemblyInfo(
                DateTime.Parse(entity.Get<string>(nameof(Updated)), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind),
                DateTime.Parse(entity.Get<string>(nameof(ConfigurationDate)), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind),
                entity.Get<string>(nameof(ConfigurationName)),
                entity.Get<string>(nameof(DimensioningConfigurationId)));
        }

        public static bool HasExtendedData(Element element)
        {
            return element is AssemblyInstance assembly && Get(assembly) != null;
        }

        /// <summary>
        /// The configuration kept on the assembly itself; null when it keeps none.
        /// </summary>
        public static AssemblyViewInstanceConfig GetInstanceConfiguration(AssemblyInstance assembly)
        {
            var entity = assembly.GetEntity(AssemblyPersistence.GetSchema());
            var xml = entity.IsValid() ? entity.Get<string>(AssemblyPersistence.ConfigurationFieldName) : null;
            if (string.IsNullOrEmpty(xml))
                return null;
            using (var reader = new StringReader(xml))
            {
                return (AssemblyViewInstanceConfig)new XmlSerializer(typeof(AssemblyViewInstanceConfig)).Deserialize(reader);
            }
        }

        /// <summary>
        /// Keeps the configuration on the assembly, so that it is updated by it even when the configuration changes.
        /// </summary>
        public static void PersistAsOriginal(AssemblyInstance assembly, AssemblyViewInstanceConfig configuration)
        {
            var entity = AssemblyPersistence.GetEntity(assembly);
            using (var writer = new StringWriter())
            {
                new XmlSerializer(typeof(AssemblyViewInstanceConfig)).Serialize(writer, configuration);
                entity.Set(AssemblyPersistence.ConfigurationFieldName, writer.ToString());
            }
            assembly.SetEntity(entity);
        }

        public static void DeleteField(AssemblyInstance assembly, string fieldName)
        {
            var entity = assembly.GetEntity(AssemblyPersistence.GetSchema());
            if (!entity.IsValid())
                return;
            entity.Set(fieldName, "");
            assembly.SetEntity(entity);
        }

        /// <summary>
        /// Writes the configuration's name and the time of the update into the elements' shared parameters, where they have them.
        /// </summary>
        public static void SetSharedParameterValues(List<Element> elements, DefaultWorkShopmanager conf, DateTime updated)
        {
            foreach (var element in elements)
            {
                element?.LookupParameter(GLOBAL_SETTINGS.SDC)?.Set(conf.ConfigurationName);
                element?.LookupParameter(GLOBAL_SETTINGS.ASSEMBLY_CREATED)?.Set(updated.ToString("g", CultureInfo.CurrentCulture));
            }
        }
    }

    public static class AssemblyPersistence
    {
        private static readonly Guid SchemaGuid = new Guid("6D1E7B4C-3F0A-4E52-9C1B-2A8F5E7D4C31");

        public static string ConfigurationFieldName => "Configuration";

        public static Schema GetSchema()
        {
            var schema = Schema.Lookup(SchemaGuid);
            if (schema != null)
                return schema;
            var builder = new SchemaBuilder(SchemaGuid);
            builder.SetSchemaName("AssemblyInfo");
            foreach (var field in new[] { "Updated", "ConfigurationDate", "ConfigurationName", "DimensioningConfigurationId", ConfigurationFieldName })
                builder.AddSimpleField(field, typeof(string));
            return builder.Finish();
        }

        internal static Entity GetEntity(AssemblyInstance assembly)
        {
            var entity = assembly.GetEntity(GetSchema());
            return entity.IsValid() ? entity : new Entity(GetSchema());
        }
    }

    /// <summary>
    /// A configuration kept on one assembly, with the dimensioning configurations its views use.
    /// </summary>
    [Serializable]
    public class AssemblyViewInstanceConfig
    {
        /// <summary>
        /// Edited for this assembly alone (not the configuration it was made with).
        /// </summary>
        public bool IsInstanceConfiguration { get; set; }

        public DefaultWorkShopmanager Configuration { get; set; }

        public List<MeasureConfiguration> SmartDimensionsConfigurations { get; set; } = new List<MeasureConfiguration>();
    }

    public class AssemblyViewInstanceConfigFactory
    {
        /// <summary>
        /// The configuration as the assembly was made with it, with the dimensioning configurations its views name.
        /// </summary>
        public AssemblyViewInstanceConfig Create(DefaultWorkShopmanager conf, List<MeasureConfiguration> dimensionConfigs)
        {
            var names = new HashSet<string>();
            foreach (var item in conf.AssemblyViewsConfig.AssemblyViewConfigItems)
                names.Add(item.SmartDimensionsConfiguration?.Configuration?.GUID);
            return new AssemblyViewInstanceConfig
            {
                Configuration = conf,
                SmartDimensionsConfigurations = dimensionConfigs.FindAll(x => names.Contains(x.ID.ToString()))
            };
        }
    }
}
