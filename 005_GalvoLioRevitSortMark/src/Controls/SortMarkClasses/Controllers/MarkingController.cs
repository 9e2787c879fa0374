using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Common.Model;
using GalvoLio.CommonControls.UI.GetValueViews;
using GalvoLio.ElementExtentions;
using GalvoLio.Global;
using GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.ElementData;
using GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.HellperClasses;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Providers;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;

namespace GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.Controllers
{
    /// <summary>
    /// Asks the user what to mark: the category (unless it is set: the selection's, else one picked), its
    /// elements (the selected ones, else all) and the parameter to write into; and numbers them.
    /// </summary>
    public class MarkingController
    {
        private readonly DocumentContainer _container;
        private Category _category;
        private bool _byConfigParameterOption = true;
        private Func<Category, bool> _categoriesSelectionFilter = c => true;
        private ForgeTypeId _parameterType = SpecTypeId.String.Text;

        private MarkingController(DocumentContainer container)
        {
            _container = container;
        }

        public static MarkingController Init(DocumentContainer container)
        {
            return new MarkingController(container);
        }

        public MarkingController SetAnalysisCategory(Category category)
        {
            _category = category;
            return this;
        }

        /// <summary>
        /// Whether the "by configuration" entry is offered beside the parameters.
        /// </summary>
        public MarkingController SetByConfigParameterOption(bool byConfigParameterOption)
        {
            _byConfigParameterOption = byConfigParameterOption;
            return this;
        }

        public MarkingController SetCategoriesSelectionFilter(Func<Category, bool> categoriesSelectionFilter)
        {
            _categoriesSelectionFilter = categoriesSelectionFilter;
            return this;
        }

        /// <summary>
        /// The type of the parameters offered; text parameters unless set.
        /// </summary>
        public MarkingController SetParameterType(ForgeTypeId parameterType)
        {
            _parameterType = parameterType;
            return this;
        }

        /// <summary>
        /// The elements to mark and the parameter picked; null when there are none, or the user cancels.
        /// </summary>
        public CategoryParameterData InitializeDataForMarking()
        {
            var provider = new MarkingDataProvider(_container);
            provider.SetCategoriesFilter(_categoriesSelectionFilter);
            var category = _category ?? provider.GetCategory(_container);
            if (category == null)
                return null;

            var data = provider.CollectDataForCategory(category.BuiltInCategory);
            if (data.Elements.Count == 0)
                return null;

            var parameters = data.Parameters.Where(p => p.Type == _parameterType).ToList();
            if (_byConfigParameterOption)
                parameters.Insert(0, ParamInfo.ByConfig());
            data.MarkParameter = new SelectItemWithListViewShower<ParamInfo>(
                new SelectItemViewModel<ParamInfo>(parameters.Select(p => p.ToDisplayModel(p.NameSource)).ToList()), category.Name).Show();
            return data.MarkParameter == null ? null : data;
        }

        /// <summary>
        /// Shows the sort dialog on the category's configurations (those of the library when the user has
        /// none); Sort keeps the configuration and numbers the elements by it: the marks go into its
        /// parameter (with writeMarkingParameter, into the parameter picked before) and each element keeps
        /// its sort data. The elements written and the parameter are handed back.
        /// </summary>
        public static FormExitCodes SortNew(UIApplication uiApp, CategoryParameterData data, ref string activeParameterNameInfo, ref List<Element> processedElements,
            string defaultConfigurationLocation, string activeConfigurationLocation, bool writeMarkingParameter)
        {
            var category = data.Bic.ToString();
            var repository = new SMConfigsRepositoryProvider(activeConfigurationLocation);
            var configs = repository.GetConfigs(category);
            if (configs.Count == 0)
                configs = new SMConfigsRepositoryProvider(defaultConfigurationLocation).GetConfigs(category);
            var picked = AdditionalCalculatedParamInfoUtils.IsByConfigParam(data.MarkParameter.Uid) ? null : data.MarkParameter.Name;
            if (configs.Count == 0)
                configs.Add(new SMConfig { Category = category, ParameterName = picked });

            var parameterNames = data.Parameters.Where(p => p.Type == SpecTypeId.String.Text).Select(p => p.Name).ToList();
            using (var form = new FormSortMark(configs, parameterNames, picked))
            {
                if (form.ShowDialog() != System.Windows.Forms.DialogResult.OK)
                    return FormExitCodes.Cancel;

                var config = form.GetConfig();
                config.Category = category;
                if (writeMarkingParameter && picked != null)
                    config.ParameterName = picked;
                repository.Save(config);
                processedElements = Number(data.Elements.Select(d => d.E), config);
                activeParameterNameInfo = config.ParameterName;
                return FormExitCodes.SortElements;
            }
        }

        /// <summary>
        /// Writes the configuration's marks into the elements in its order, and keeps on each its sort data.
        /// The elements that have the parameter are numbered; the others are left out.
        /// </summary>
        private static List<Element> Number(IEnumerable<Element> elements, SMConfig config)
        {
            var numbered = new List<Element>();
            var number = config.StartNumber;
            foreach (var element in config.Sort(elements))
            {
                var parameter = element.LookupParameter(config.ParameterName ?? "");
                if (parameter == null || parameter.IsReadOnly || parameter.StorageType != StorageType.String)
                    continue;
                var mark = config.Format(number);
                parameter.Set(mark);
                new SMElementData { Number = number, Mark = mark, ParameterName = config.ParameterName }.Save(element);
                numbered.Add(element);
                number++;
            }
            return numbered;
        }
    }
}
