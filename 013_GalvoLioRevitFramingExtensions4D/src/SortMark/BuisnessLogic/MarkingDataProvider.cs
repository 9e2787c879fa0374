using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Common.Model;
using GalvoLio.CommonControls.UI.GetValueViews;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.QrBarcode;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic
{
    /// <summary>
    /// Collects what the sort-mark tools work on: a category, its elements (the selected ones, else all
    /// of the model) that pass the filter, and their parameters.
    /// </summary>
    public class MarkingDataProvider
    {
        private readonly DocumentContainer _container;
        private Func<Element, bool> _elementsFilter = e => true;
        private Func<Category, bool> _categoriesFilter = c => true;
        private bool _collectAvailableTypeFilters;

        public MarkingDataProvider(DocumentContainer container)
        {
            _container = container;
        }

        /// <summary>
        /// Keeps to elements that have an image parameter.
        /// </summary>
        public static Func<Element, bool> ConstructImageParameterFilter()
        {
            return e => e.Parameters.Any(p => p.Definition.GetDataType() == SpecTypeId.Reference.Image);
        }

        public void SetElementsFilter(Func<Element, bool> elementsFilter)
        {
            _elementsFilter = elementsFilter;
        }

        public void SetCategoriesFilter(Func<Category, bool> categoriesFilter)
        {
            _categoriesFilter = categoriesFilter;
        }

        public void SetCollectAvailableTypeFilters()
        {
            _collectAvailableTypeFilters = true;
        }

        /// <summary>
        /// The category of the selection; without one, the category the user picks of those in the model.
        /// Null when the selection's category is not allowed or the pick is cancelled.
        /// </summary>
        public Category GetCategory(DocumentContainer container)
        {
            var selected = SelectionUtils.GetSelectionElements(container.ActiveUiDocument).Where(_elementsFilter).ToList();
            if (selected.Count > 0)
                return selected[0].Category != null && _categoriesFilter(selected[0].Category) ? selected[0].Category : null;

            var categories = ModelElements(container.Document).Where(_elementsFilter).Select(e => e.Category)
                .Where(c => c != null && _categoriesFilter(c)).GroupBy(c => c.Id).Select(g => g.First()).OrderBy(c => c.Name)
                .Select(c => c.ToDisplayModel(c.Name)).ToList();
            return new SelectItemWithListViewShower<Category>(new SelectItemViewModel<Category>(categories), Localization.GetString("globalCaptionCategory")).Show();
        }

        public CategoryParameterData CollectDataForCategory(BuiltInCategory category)
        {
            var document = _container.Document;
            var selected = SelectionUtils.GetSelectionElements(_container.ActiveUiDocument);
            var elements = (selected.Count > 0 ? selected : ModelElements(document))
                .Where(e => e.Category?.BuiltInCategory == category && _elementsFilter(e)).ToList();
            var data = new CategoryParameterData
            {
                Cat = document.Settings.Categories.get_Item(category),
                Bic = category,
                Elements = elements.Select(e => new ElementData { E = e }).ToList(),
            };
            data.Parameters = CollectParameters(data.Elements);
            if (_collectAvailableTypeFilters)
                data.AvailableTypeFilters = elements.Select(e => document.GetElement(e.GetTypeId())?.Name).Where(n => n != null).Distinct().OrderBy(n => n).ToList();
            return data;
        }

        /// <summary>
        /// The parameters to write into, headed by the "by configuration" entry when configurations name
        /// one of them.
        /// </summary>
        public List<ParamInfo> CollectWriteToParameters(List<ParamInfo> parameters, bool addByConfigParameter)
        {
            var result = new List<ParamInfo>();
            if (addByConfigParameter)
                result.Add(ParamInfo.ByConfig());
            result.AddRange(parameters);
            return result;
        }

        /// <summary>
        /// The parameters the elements can be written into, by name.
        /// </summary>
        public List<ParamInfo> CollectParameters(List<ElementData> elements)
        {
            return elements.SelectMany(d => d.E.Parameters).Where(p => !p.IsReadOnly)
                .GroupBy(p => p.Definition.Name).Select(g => ParamInfo.Of(g.First())).OrderBy(p => p.Name).ToList();
        }

        public QrBarcodeParamInfo ConvertQrBarcodeConfigToParamInfo(QrBarcodeConfig config)
        {
            return config == null ? null : new QrBarcodeParamInfo(_container, config);
        }

        private static IEnumerable<Element> ModelElements(Document document)
        {
            return new FilteredElementCollector(document).WhereElementIsNotElementType().Where(e => !(e is Family));
        }
    }
}
