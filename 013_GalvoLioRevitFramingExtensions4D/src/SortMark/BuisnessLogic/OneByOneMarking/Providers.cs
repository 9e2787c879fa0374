/*
 * Supplies the data that the one-by-one marking and QR dialogs work from.
 * SMConfigsRepositoryProvider reads and writes numbering configurations as XML files in one folder
 * per category. SMConfigsWithLastNumberForCategoryProvider joins those files with the numbers
 * stored on the category's elements to find each configuration's last number and the configuration
 * to start with. MarkedElementViewModelsProvider turns its elements into sorted rows through the
 * same element-number schema. WriteToParameterProvider is set up through its chained ForCategory
 * and ForParameterType calls before Provide shows a pick list.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.BimCore.Services.ElementProviders;
using GalvoLio.CommonControls.UI.GetValueViews;
using GalvoLio.Common.Model;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Persistance.Schemas;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.ViewModels;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.QrBarcode;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;
using GalvoLio.Utilities;
using GalvoLio.Utilities.AppDomainUtils;
using GalvoLio.Utilities.SerializationUtils;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Providers
{
    /// <summary>
    /// The numbering configurations, kept as files in the sort-mark configurations folder, in a folder
    /// for each category.
    /// </summary>
    public class SMConfigsRepositoryProvider
    {
        private readonly string _folder;

        /// <summary>
        /// The folder is read from the static delegate once, when the provider is built, so the
        /// delegate must already be set.
        /// </summary>
        public SMConfigsRepositoryProvider(DocumentContainer container) : this(QrBarcodeConfiguration.AcRevitSortMarkCoreCoreGetActiveConfigurationsLocation())
        {
        }

        public SMConfigsRepositoryProvider(string folder)
        {
            _folder = folder;
        }

        /// <summary>
        /// The category string is used as the folder name. A missing folder gives an empty list,
        /// files that do not deserialize are dropped, and the rest are ordered by name.
        /// </summary>
        public List<SMConfig> GetConfigs(string category)
        {
            var folder = Path.Combine(_folder, category);
            if (!Directory.Exists(folder))
                return new List<SMConfig>();
            return Directory.GetFiles(folder, "*.xml")
                .Select(f => ApplicationData.DeserializeXmlFromPath(typeof(SMConfig), f, true) as SMConfig)
                .Where(c => c != null).OrderBy(c => c.Name).ToList();
        }

        /// <summary>
        /// The file name is the configuration name made file-safe, so saving a configuration with
        /// the same name overwrites its file; the category folder is created on demand.
        /// </summary>
        public void Save(SMConfig config)
        {
            var folder = Path.Combine(_folder, config.Category);
            Directory.CreateDirectory(folder);
            Serializer.SerializeXml(config, Path.Combine(folder, StringUtils.PrepareFileName(config.Name) + ".xml"));
        }
    }

    /// <summary>
    /// Pairs a configuration with its counter; the counter can be set so the marking window can
    /// advance it.
    /// </summary>
    public class SMConfigWithLastNumber
    {
        public SMConfig Config { get; set; }

        /// <summary>
        /// The highest number of the configuration on the category's elements; one less than its first
        /// number while none is marked.
        /// </summary>
        public int LastNumber { get; set; }
    }

    public class SMConfigsWithLastNumber
    {
        public List<SMConfigWithLastNumber> AvailabelConfigs { get; set; }

        public SMConfigWithLastNumber CurrentConfig { get; set; }
    }

    /// <summary>
    /// The configurations of an element's category, each with the last number it gave; the current one
    /// is the one the element was marked with, else the first.
    /// </summary>
    public class SMConfigsWithLastNumberForCategoryProvider
    {
        private readonly DocumentContainer _container;
        private readonly SMConfigsRepositoryProvider _repository;
        private readonly SMOneByOneElementNumberSchemaProvider _schemaProvider;

        public SMConfigsWithLastNumberForCategoryProvider(DocumentContainer container, SMConfigsRepositoryProvider repository, SMOneByOneElementNumberSchemaProvider schemaProvider)
        {
            _container = container;
            _repository = repository;
            _schemaProvider = schemaProvider;
        }

        public SMConfigsWithLastNumber Provide(Element element)
        {
            var category = element.Category.BuiltInCategory;
            var schema = _schemaProvider.Provide();
            // Collects only instances of the category, not types, and only those that carry a
            // stored record.
            var numbers = new FilteredElementCollector(_container.Document).OfCategory(category).WhereElementIsNotElementType()
                .Where(schema.HasInfo).Select(schema.Load).ToList();
            // Example: with StartNumber 1 and elements holding 3 and 7 under this name, LastNumber
            // is 7; with none it is 0, so the next mark is 1. Records under names that match no
            // file are ignored.
            var configs = _repository.GetConfigs(category.ToString()).Select(c => new SMConfigWithLastNumber
            {
                Config = c,
                LastNumber = numbers.Where(n => n.ConfigName == c.Name).Select(n => n.Number).DefaultIfEmpty(c.StartNumber - 1).Max(),
            }).ToList();
            // Matching is by name. If the element's configuration is not among the files, the
            // first configuration is used, and with no files CurrentConfig is null.
            var own = schema.HasInfo(element) ? schema.Load(element).ConfigName : null;
            return new SMConfigsWithLastNumber
            {
                AvailabelConfigs = configs,
                CurrentConfig = configs.FirstOrDefault(c => c.Config.Name == own) ?? configs.FirstOrDefault(),
            };
        }
    }

    /// <summary>
    /// The rows of the list of marked elements.
    /// </summary>
    public class MarkedElementViewModelsProvider
    {
        private readonly ElementsProviderByElementFilerProvider _elements;
        private readonly SMOneByOneElementNumberSchemaProvider _schemaProvider;

        public MarkedElementViewModelsProvider(DocumentContainer container, ElementsProviderByElementFilerProvider elements, SMOneByOneElementNumberSchemaProvider schemaProvider)
        {
            _elements = elements;
            _schemaProvider = schemaProvider;
        }

        /// <summary>
        /// Rows are sorted by configuration name, then number, so each configuration's marks appear
        /// in order; elements without a record carry a null name and 0.
        /// </summary>
        public List<MarkedElementViewModel> Provide()
        {
            var schema = _schemaProvider.Provide();
            return _elements.Provide().Select(e => new MarkedElementViewModel(e, schema.Load(e)))
                .OrderBy(m => m.ConfigName).ThenBy(m => m.Number).ToList();
        }
    }

    /// <summary>
    /// Asks the user which parameter of the category's elements, of the type wanted, to write into.
    /// </summary>
    public class WriteToParameterProvider
    {
        private readonly List<ElementData> _elements;
        private readonly List<ParamInfo> _writeToParameters;
        /// <summary>
        /// Set by ForCategory; its name, or null when unset, is passed to the list window.
        /// </summary>
        private Category _category;
        private ForgeTypeId _parameterType;

        public WriteToParameterProvider(DocumentContainer container, List<ElementData> elements, List<ParamInfo> writeToParameters)
        {
            _elements = elements;
            _writeToParameters = writeToParameters;
        }

        public WriteToParameterProvider ForCategory(Category category)
        {
            _category = category;
            return this;
        }

        public WriteToParameterProvider ForParameterType(ForgeTypeId parameterType)
        {
            _parameterType = parameterType;
            return this;
        }

        /// <summary>
        /// The parameter picked, of those every element has (or the "by configuration" entry); null
        /// when the pick is cancelled.
        /// </summary>
        public ParamInfo Provide()
        {
            // The "by configuration" entry is always offered. Any other parameter must have the
            // wanted type and exist on every element; with an empty element list, All is true, so
            // every parameter of that type passes.
            var offered = _writeToParameters
                .Where(p => p.Uid == ParamInfo.ByConfigGuid
                            || (p.Type == _parameterType && _elements.All(d => d.E.LookupParameter(p.Name) != null)))
                .Select(p => p.ToDisplayModel(p.NameSource)).ToList();
            return new SelectItemWithListViewShower<ParamInfo>(new SelectItemViewModel<ParamInfo>(offered), _category?.Name).Show();
        }
    }
}
