/*
 * Loads the shop-drawing configurations from the workshop drawing configuration path and finds one
 * by name, or the default one. Each static call loads the repository again, and the document
 * argument plays no part in loading.
 */
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Repository.Repositories.Implementations;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations
{
    /// <summary>
    /// The shop-drawing configurations (SDC) of the tool, one of them the default.
    /// </summary>
    public class AssemblyViewConfigRepository : GenericRepository<DefaultWorkShopmanager>
    {
        public static AssemblyViewConfigRepository GetRepository(Document doc)
        {
            return Load<AssemblyViewConfigRepository>(GLOBAL_PARAMETERS.GetWorkshopDrawingConfigurationPath());
        }

        public static DefaultWorkShopmanager GetConfigByName(Document doc, string configurationName)
        {
            return GetRepository(doc).GetConfiguration(configurationName);
        }

        /// <summary>
        /// The default configuration; the first one when none is set.
        /// </summary>
        public static DefaultWorkShopmanager GetDefaultConfig(Document doc)
        {
            var repository = GetRepository(doc);
            // When the default name finds nothing, falls back to the first stored configuration's
            // item; an empty repository gives null.
            return repository.GetConfiguration(repository.DefaultConfigInfo.ConfigurationName) ?? repository.Configurations.FirstOrDefault()?.Item;
        }

        public DefaultWorkShopmanager GetConfiguration(string configurationName)
        {
            // Resolves to the base repository's one-argument lookup by name, not to the static
            // overload above that takes a document.
            return GetConfigByName(configurationName);
        }
    }
}
