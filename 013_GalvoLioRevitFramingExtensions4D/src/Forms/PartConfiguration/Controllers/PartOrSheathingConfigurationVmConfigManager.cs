using System.IO;
using Autodesk.Revit.DB;
using GalvoLio.CommonControls.UI.TreeConfiguration;
using GalvoLio.Repository.Configuration;
using GalvoLio.Repository.Repositories.Implementations;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.Controllers
{
    /// <summary>
    /// The configuration a part configuration window edits: the named one of the repository, else its default,
    /// else a new one. Without a repository, the part configurations of the tool's application data folder.
    /// </summary>
    public class PartOrSheathingConfigurationVmConfigManager<T> : IConfigManager<PartOrSheathingConfigurationTreeWindowVM<T>>
        where T : IConfigurationItem, new()
    {
        public const string FileName_PartConfigurations = "PartConfigurations.xml";

        protected readonly GenericRepository<T> Repository;
        private readonly PartOrSheathingConfigurationTreeWindowVM<T> _currentConfigVm;

        public PartOrSheathingConfigurationVmConfigManager(TreeConfigMainWindow form, Document document, GenericRepository<T> repository, string configurationName)
        {
            Repository = repository ?? GenericRepository<T>.Load<GenericRepository<T>>(Path.Combine(ApplicationData.GetApplicationDataAndToolFolder(), FileName_PartConfigurations));
            T configuration = Repository.GetConfigByName(string.IsNullOrEmpty(configurationName) ? Repository.DefaultConfigInfo.ConfigurationName : configurationName);
            _currentConfigVm = new PartOrSheathingConfigurationTreeWindowVM<T>(configuration != null ? configuration : new T(), document);
        }

        public PartOrSheathingConfigurationTreeWindowVM<T> GetCurentConfigVM()
        {
            return _currentConfigVm;
        }

        public virtual void SaveAndSetDefaultConfig()
        {
            Repository.AddOrReplace(_currentConfigVm.EffectiveConfigurationVm);
            Repository.DefaultConfigInfo.ConfigurationName = _currentConfigVm.EffectiveConfigurationVm.ConfigurationName;
            Repository.Save();
        }
    }

    /// <summary>
    /// The configuration manager of a window that modifies one configuration: saving keeps it in the repository and
    /// leaves the default as it is.
    /// </summary>
    public class SinglePartOrSheathingConfigurationVmConfigManager<T> : PartOrSheathingConfigurationVmConfigManager<T>
        where T : IConfigurationItem, new()
    {
        public SinglePartOrSheathingConfigurationVmConfigManager(TreeConfigMainWindow form, Document document, GenericRepository<T> repository, string configurationName)
            : base(form, document, repository, configurationName)
        {
        }

        public override void SaveAndSetDefaultConfig()
        {
            Repository.AddOrReplace(GetCurentConfigVM().EffectiveConfigurationVm);
            Repository.Save();
        }
    }
}
