using System;
using Autodesk.Revit.DB;
using GalvoLio.Repository.Configuration;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx
{
    /// <summary>
    /// A shop-drawing configuration (SDC): its name, when it was last changed, and the views, dimensions, tags,
    /// schedules and sheet it gives an assembly.
    /// </summary>
    [Serializable]
    public class DefaultWorkShopmanager : IConfigurationItem
    {
        public DefaultWorkShopmanager()
        {
        }

        /// <summary>
        /// A configuration whose views take the view templates of the document.
        /// </summary>
        public DefaultWorkShopmanager(Document doc)
        {
            AssemblyViewsConfig.SetAllViewTemplates(doc);
        }

        public string ConfigurationName { get; set; } = "";

        public DateTime Date { get; set; } = DateTime.Now;

        public AssemblyViewConfig AssemblyViewsConfig { get; set; } = new AssemblyViewConfig();
    }
}
