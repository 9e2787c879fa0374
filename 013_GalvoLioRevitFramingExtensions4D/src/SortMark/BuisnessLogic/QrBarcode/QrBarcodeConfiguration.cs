using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using Autodesk.Revit.DB;
using GalvoLio.CommonControls.UI.RepositoriesUI.RepositoryPath.View;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;
using GalvoLio.Utilities;
using GalvoLio.Utilities.AppDomainUtils;
using GalvoLio.Utilities.SerializationUtils;
using Prism.Events;
using QRCoder;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.QrBarcode
{
    /// <summary>
    /// What a QR code of an element holds: the values of some of its parameters, joined by the separator;
    /// and the image parameter it goes into. Elements of other types than those named are left out, when
    /// some are named.
    /// </summary>
    public class QrBarcodeConfig
    {
        public string Name { get; set; } = "QR";

        public string Category { get; set; }

        public EntryGuidAndName MarkParameter { get; set; }

        public List<EntryGuidAndName> ContentParameters { get; set; } = new List<EntryGuidAndName>();

        public string Separator { get; set; } = "; ";

        public List<string> TypeFilters { get; set; } = new List<string>();
    }

    public static class QrBarcodeConfiguration
    {
        public const string QrBarcodeDefaultFolderNameForQrImages = "QrBarcodeImages";

        public const string QrBarcodeFileLocationFileNameInUserSettings = "QrBarcodeFileLocation.xml";

        /// <summary>
        /// The sort-mark configurations folder of the active document; the sort-mark Core sets it before
        /// each command.
        /// </summary>
        public static Func<string> AcRevitSortMarkCoreCoreGetActiveConfigurationsLocation;

        internal static string FolderOf(string category)
        {
            return Path.Combine(AcRevitSortMarkCoreCoreGetActiveConfigurationsLocation(), "QrBarcode", category);
        }

        /// <summary>
        /// The QR configurations kept for the category; done at once, as the commands wait for it.
        /// </summary>
        public static Task<IEnumerable<QrBarcodeConfig>> GetAllConfigurations(string category)
        {
            return Task.FromResult<IEnumerable<QrBarcodeConfig>>(QrBarcodeRepositoryManager.Load(FolderOf(category)));
        }

        public static QrBarcodeRepositoryManager ConstructRepositoryManager(string category, IEventAggregator eventAggregator, EntryGuidAndName writeToParameter)
        {
            return new QrBarcodeRepositoryManager(FolderOf(category), category, writeToParameter);
        }
    }

    /// <summary>
    /// The QR configurations of a category, kept as files in a folder; a category without any gets a new
    /// one that writes into the parameter chosen.
    /// </summary>
    public class QrBarcodeRepositoryManager
    {
        private readonly string _folder;

        public QrBarcodeRepositoryManager(string folder, string category, EntryGuidAndName writeToParameter)
        {
            _folder = folder;
            Configs = Load(folder);
            if (Configs.Count == 0)
                Configs.Add(new QrBarcodeConfig { Category = category, MarkParameter = writeToParameter });
        }

        public List<QrBarcodeConfig> Configs { get; }

        public void Save(QrBarcodeConfig config)
        {
            Directory.CreateDirectory(_folder);
            Serializer.SerializeXml(config, Path.Combine(_folder, StringUtils.PrepareFileName(config.Name) + ".xml"));
        }

        internal static List<QrBarcodeConfig> Load(string folder)
        {
            if (!Directory.Exists(folder))
                return new List<QrBarcodeConfig>();
            return Directory.GetFiles(folder, "*.xml")
                .Select(f => ApplicationData.DeserializeXmlFromPath(typeof(QrBarcodeConfig), f, true) as QrBarcodeConfig)
                .Where(c => c != null).OrderBy(c => c.Name).ToList();
        }
    }

    /// <summary>
    /// Makes the QR codes of a configuration: an image of each element's code in the folder chosen for
    /// them (beside the project file unless the user chose another), loaded into the model and named by
    /// the element's image parameter.
    /// </summary>
    public class QrBarcodeParamInfo
    {
        private readonly DocumentContainer _container;
        private readonly QrBarcodeConfig _config;

        public QrBarcodeParamInfo(DocumentContainer container, QrBarcodeConfig config)
        {
            _container = container;
            _config = config;
        }

        public static string GetImagesFolder(Document document)
        {
            return ConfigurePathsController.Create()
                .SetRepositoryFullPath(ApplicationData.GetFileName(QrBarcodeConfiguration.QrBarcodeFileLocationFileNameInUserSettings))
                .SetInitialPersonalPath(Path.GetDirectoryName(document.PathName))
                .SetInitialCompanyPath(Path.Combine(ApplicationData.GetApplicationData(), QrBarcodeConfiguration.QrBarcodeDefaultFolderNameForQrImages))
                .GetActiveLocation();
        }

        /// <summary>
        /// True when at least one element got its code.
        /// </summary>
        public bool GenerateQrBarcodes(List<ElementData> elements)
        {
            var document = _container.Document;
            var folder = GetImagesFolder(document);
            Directory.CreateDirectory(folder);
            var generated = 0;
            foreach (var element in elements.Select(d => d.E))
            {
                var parameter = element.LookupParameter(_config.MarkParameter?.Name ?? "");
                var typeName = document.GetElement(element.GetTypeId())?.Name ?? "";
                if (parameter == null || parameter.IsReadOnly || parameter.StorageType != StorageType.ElementId
                    || (_config.TypeFilters.Count > 0 && !_config.TypeFilters.Contains(typeName)))
                    continue;

                var text = string.Join(_config.Separator, _config.ContentParameters.Select(p => ValueOf(element.LookupParameter(p.Name))));
                var path = Path.Combine(folder, StringUtils.PrepareFileName(_config.Name + "_" + element.Id) + ".png");
                using (var generator = new QRCodeGenerator())
                using (var code = generator.CreateQrCode(text, QRCodeGenerator.ECCLevel.Q))
                    File.WriteAllBytes(path, new PngByteQRCode(code).GetGraphic(10));
                parameter.Set(ImageType.Create(document, new ImageTypeOptions(path, false, ImageTypeSource.Import)).Id);
                generated++;
            }
            return generated > 0;
        }

        private static string ValueOf(Parameter parameter)
        {
            switch (parameter?.StorageType)
            {
                case StorageType.String:
                    return parameter.AsString();
                case StorageType.Double:
                    return parameter.AsDouble().ToString(CultureInfo.InvariantCulture);
                case StorageType.Integer:
                    return parameter.AsInteger().ToString(CultureInfo.InvariantCulture);
                case StorageType.ElementId:
                    return parameter.AsElementId().ToString();
                default:
                    return "";
            }
        }
    }
}
