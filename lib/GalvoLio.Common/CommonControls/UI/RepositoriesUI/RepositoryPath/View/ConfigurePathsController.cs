using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.CommonControls.UI.RepositoriesUI.RepositoryPath.View
{
    public enum PathLocation
    {
        Personal,
        Company,
        Shared
    }

    /// <summary>
    /// Which of the three locations the user chose, and the company and shared folders chosen.
    /// </summary>
    public class ConfigurePathsSettings
    {
        public PathLocation ActiveLocation { get; set; }

        public string CompanyPath { get; set; }

        public string SharedPath { get; set; }
    }

    /// <summary>
    /// Keeps the user's choice of location in a settings file: the personal location is the one the
    /// caller gives (the tool's folder in the user's application data when none is given), the company
    /// and shared ones are folders the user chose.
    /// </summary>
    public class ConfigurePathsController
    {
        private string _repositoryFullPath;
        private string _personalPath;
        private string _companyPath;

        public static ConfigurePathsController Create()
        {
            return new ConfigurePathsController();
        }

        public ConfigurePathsController SetInitialPersonalPath(string path)
        {
            _personalPath = path;
            return this;
        }

        public ConfigurePathsController SetInitialCompanyPath(string path)
        {
            _companyPath = path;
            return this;
        }

        public ConfigurePathsController SetRepositoryFullPath(string path)
        {
            _repositoryFullPath = path;
            return this;
        }

        public string PersonalPath => _personalPath ?? ApplicationData.GetApplicationDataAndToolFolder();

        private string RepositoryFullPath => _repositoryFullPath ?? ApplicationData.GetFileName("ConfigurePaths.xml");

        public ConfigurePathsSettings Load()
        {
            var settings = ApplicationData.DeserializeXmlFromPath(typeof(ConfigurePathsSettings), RepositoryFullPath, true) as ConfigurePathsSettings
                           ?? new ConfigurePathsSettings();
            if (string.IsNullOrEmpty(settings.CompanyPath))
                settings.CompanyPath = _companyPath;
            return settings;
        }

        public void Save(ConfigurePathsSettings settings)
        {
            ApplicationData.SerializeXmlWithPath(settings, RepositoryFullPath);
        }

        public string GetActiveLocation()
        {
            var settings = Load();
            switch (settings.ActiveLocation)
            {
                case PathLocation.Company:
                    return settings.CompanyPath;
                case PathLocation.Shared:
                    return settings.SharedPath;
                default:
                    return PersonalPath;
            }
        }
    }
}
