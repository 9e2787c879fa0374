using System.IO;
using GalvoLio.Repository.Configuration;
using GalvoLio.Repository.Repositories.Implementations;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.SmartDetails.HelperClasses
{
    /// <summary>
    /// A details configuration (DC): the family type of the detail inserted at each end of an element, and of
    /// the gravity point. Its revision grows with each change, so the elements it was inserted with show as
    /// needing an update.
    /// </summary>
    public class SmartDetailsConfiguration : IConfigurationItem
    {
        public string ConfigurationName { get; set; }
        public string DetailTypeName { get; set; }
        public string GravityPointTypeName { get; set; }
        public int Revision { get; set; }
    }

    /// <summary>
    /// The details configurations, in "SmartDetailsConfigurations.xml" of the tool's application data folder; the
    /// configurations shipped beside the add-in are its first content.
    /// </summary>
    public class SmartDetailsConfigurationRepository : GenericRepository<SmartDetailsConfiguration>
    {
        public const string FileName_Configurations = "SmartDetailsConfigurations.xml";

        public static SmartDetailsConfigurationRepository GetRepository()
        {
            string fileName = Path.Combine(ApplicationData.GetApplicationDataAndToolFolder(), FileName_Configurations);
            if (!File.Exists(fileName))
            {
                Directory.CreateDirectory(Path.GetDirectoryName(fileName));
                File.Copy(Path.Combine(Path.GetDirectoryName(typeof(SmartDetailsConfigurationRepository).Assembly.Location), FileName_Configurations), fileName);
            }
            return Load<SmartDetailsConfigurationRepository>(fileName);
        }
    }
}
