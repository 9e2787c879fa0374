/*
 * Runs a marking session over one category in a modeless window. The view model holds the current
 * element and the current configuration with its last number, and shows the mark the next element
 * would get. The mark command sends MarkCurrentAndPickNext through the executor. That method asks
 * OneByOneElementMarker to write the next number, advances LastNumber only when the write
 * succeeds, rebuilds the rows from MarkedElementViewModelsProvider and then prompts for the next
 * element. MarkedElementViewModel turns an element and its stored number into one row. Change
 * notifications keep the bound window in step after each step.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows.Input;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI.Selection;
using GalvoLio.BimCore.Services.ElementProviders;
using GalvoLio.Common.Excecutors.Implementations;
using GalvoLio.CommonControls.UI.DialogService;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.ElementUtils.SelectionFilter;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Persistance.Schemas;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Providers;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Services;
using GalvoLio.Wpf.Extensions.Base;
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.ViewModels
{
    /// <summary>
    /// One row of the marked-elements list, built from an element and the record stored on it, if
    /// any.
    /// </summary>
    public class MarkedElementViewModel
    {
        public MarkedElementViewModel(Element element, SMOneByOneElementNumber number)
        {
            Name = element.Name + " [" + element.Id + "]";
            // Load gives null for an element with no stored record, so such a row has a null
            // configuration name and number 0.
            ConfigName = number?.ConfigName;
            Number = number?.Number ?? 0;
        }

        public string Name { get; }

        public string ConfigName { get; }

        public int Number { get; }
    }

    /// <summary>
    /// The window in which the user marks the elements of a category one at a time: Mark gives the
    /// current element the next number of the current configuration, then asks for the next element.
    /// The marking runs through the executor, as Revit takes changes from a modeless window only so.
    /// </summary>
    public class OneByOneMarkingViewModel : INotifyPropertyChanged
    {
        private readonly DocumentContainer _container;
        private readonly Category _category;
        private readonly MarkedElementViewModelsProvider _markedElementViewModelsProvider;
        private readonly OneByOneElementMarker _marker;
        private readonly MessageDialogService _messageDialogService;
        private Element _currentElement;
        /// <summary>
        /// The view model changes LastNumber in place after each successful mark, so NextMark and
        /// the next call both see the new count.
        /// </summary>
        private SMConfigWithLastNumber _currentConfig;

        public OneByOneMarkingViewModel(DocumentContainer container, Element selectedElement, Category category, ActionExecutor actionExecutor,
            SMOneByOneElementNumberSchemaProvider schemaProvider, SMConfigWithLastNumber currentConfig, List<SMConfigWithLastNumber> availableConfigs,
            ElementsProviderByElementFilerProvider allElements, MarkedElementViewModelsProvider markedElementViewModelsProvider,
            OneByOneElementMarker marker, MessageDialogService messageDialogService)
        {
            _container = container;
            _currentElement = selectedElement;
            _category = category;
            _currentConfig = currentConfig;
            _markedElementViewModelsProvider = markedElementViewModelsProvider;
            _marker = marker;
            _messageDialogService = messageDialogService;
            Configs = availableConfigs;
            // Filled once here; after each mark the list is cleared and refilled rather than
            // appended to.
            MarkedElements = new ObservableCollection<MarkedElementViewModel>(markedElementViewModelsProvider.Provide());
            // The command only queues the marking on the executor; the application argument it
            // passes in is ignored.
            MarkCommand = new RelayCommandWithRS(_ => actionExecutor.Execute(app => MarkCurrentAndPickNext()));
        }

        public event PropertyChangedEventHandler PropertyChanged;

        public string Title => _category.Name;

        public List<SMConfigWithLastNumber> Configs { get; }

        public SMConfigWithLastNumber CurrentConfig
        {
            get => _currentConfig;
            // NextMark is raised too, because the preview depends on the chosen configuration's
            // counter.
            set
            {
                _currentConfig = value;
                Changed(nameof(CurrentConfig));
                Changed(nameof(NextMark));
            }
        }

        public string CurrentElementName => _currentElement == null ? "" : _currentElement.Name + " [" + _currentElement.Id + "]";

        /// <summary>
        /// Formats the number after the counter. For example, with first number 1 and nothing
        /// marked, LastNumber is 0, so this formats 1.
        /// </summary>
        public string NextMark => CurrentConfig.Config.Format(CurrentConfig.LastNumber + 1);

        public ObservableCollection<MarkedElementViewModel> MarkedElements { get; }

        public ICommand MarkCommand { get; }

        /// <summary>
        /// Marks the current element, then asks the user to pick the next one of the category; without a
        /// current element (the last pick was cancelled) it only asks.
        /// </summary>
        public void MarkCurrentAndPickNext()
        {
            if (_currentElement != null)
            {
                // The number is only proposed here. LastNumber is set below only after a
                // successful write, so a failed write leaves the counter unchanged and the same
                // number is offered again.
                var number = CurrentConfig.LastNumber + 1;
                if (!_marker.Mark(_currentElement, CurrentConfig.Config, number))
                {
                    _messageDialogService.ShowMessage(Localization.GetString("messageElementHasNoTextParameter", CurrentConfig.Config.ParameterName), Title);
                    // Returning skips the prompt, so the same element stays current and the user
                    // can change configuration and press Mark again.
                    return;
                }
                CurrentConfig.LastNumber = number;
                // The provider sorts rows by configuration and number, so the whole list is
                // rebuilt to keep that order with the new mark in place.
                MarkedElements.Clear();
                foreach (var marked in _markedElementViewModelsProvider.Provide())
                    MarkedElements.Add(marked);
            }

            // Only elements of the window's category can be picked.
            _currentElement = SelectionUtils.PromptUserToSelectInModel(_container.UiApp, ObjectType.Element,
                new SelectionFilterByCategory(new List<long> { _category.Id.Value }, false), Localization.GetString("messageSelectNextElementToMark"));
            // Raised after the pick so the window shows the new element, and the next mark
            // reflects the counter that was just advanced.
            Changed(nameof(CurrentElementName));
            Changed(nameof(NextMark));
        }

        private void Changed(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
