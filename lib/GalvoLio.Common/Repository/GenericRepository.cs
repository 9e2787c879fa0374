using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using GalvoLio.Repository.Configuration;
using GalvoLio.Utilities.SerializationUtils;

namespace GalvoLio.Repository.Configuration
{
    /// <summary>
    /// A configuration a repository keeps, known by its name.
    /// </summary>
    public interface IConfigurationItem
    {
        string ConfigurationName { get; set; }
    }

    public class RepositoryItem<T>
    {
        public T Item { get; set; }
    }

    public class DefaultConfigInfo
    {
        public string ConfigurationName { get; set; } = "";
    }
}

namespace GalvoLio.Repository.Repositories.Implementations
{
    /// <summary>
    /// Named configurations kept in one XML file, one of them the default.
    /// </summary>
    public class GenericRepository<T> where T : IConfigurationItem
    {
        public List<RepositoryItem<T>> Configurations { get; set; } = new List<RepositoryItem<T>>();
        public DefaultConfigInfo DefaultConfigInfo { get; set; } = new DefaultConfigInfo();

        [XmlIgnore]
        public string FileName { get; set; }

        /// <summary>
        /// The repository of the file; an empty one when there is no file yet.
        /// </summary>
        public static TRepository Load<TRepository>(string fileName) where TRepository : GenericRepository<T>, new()
        {
            var repository = File.Exists(fileName) ? Serializer.DeserializeXml(typeof(TRepository), fileName, false, false) as TRepository : null;
            repository = repository ?? new TRepository();
            repository.FileName = fileName;
            return repository;
        }

        public void Save()
        {
            Directory.CreateDirectory(Path.GetDirectoryName(FileName));
            Serializer.SerializeXml(this, FileName);
        }

        public T GetConfigByName(string configurationName)
        {
            return Configurations.Select(x => x.Item).FirstOrDefault(x => x.ConfigurationName == configurationName);
        }

        /// <summary>
        /// Keeps the configuration under its name, in place of one of the same name.
        /// </summary>
        public void AddOrReplace(T configuration)
        {
            RepositoryItem<T> item = Configurations.FirstOrDefault(x => x.Item.ConfigurationName == configuration.ConfigurationName);
            if (item == null)
                Configurations.Add(new RepositoryItem<T> { Item = configuration });
            else
                item.Item = configuration;
        }
    }
}

namespace GalvoLio.Repository.Configuration
{
    /// <summary>
    /// The default configuration's name as one repository file keeps it; Persist writes it back into the file.
    /// </summary>
    public class PersistableDefaultConfigInfo : DefaultConfigInfo
    {
        private readonly string _path;

        public PersistableDefaultConfigInfo(string path)
        {
            _path = path;
            var name = File.Exists(path) ? System.Xml.Linq.XDocument.Load(path).Root?.Element(nameof(DefaultConfigInfo))?.Element(nameof(ConfigurationName))?.Value : null;
            ConfigurationName = name ?? "";
        }

        public void Persist()
        {
            if (!File.Exists(_path))
                return;
            var document = System.Xml.Linq.XDocument.Load(_path);
            var info = document.Root.Element(nameof(DefaultConfigInfo));
            if (info == null)
                document.Root.Add(info = new System.Xml.Linq.XElement(nameof(DefaultConfigInfo)));
            info.SetElementValue(nameof(ConfigurationName), ConfigurationName);
            document.Save(_path);
        }
    }

    public static class DefaultConfigurationNameProvider
    {
        public static PersistableDefaultConfigInfo GetDefaultConfigInfo(string repositoryPath)
        {
            return new PersistableDefaultConfigInfo(repositoryPath);
        }
    }
}
