/*
 * Edits one QR configuration of a category in a dialog. The view model opens on the manager's
 * first configuration; the manager adds a default one when none is stored. Choosing a
 * configuration rebuilds the tickable lists of content parameters and type filters from it. Unless
 * the chosen write-to entry is "by configuration", it also points the configuration at the chosen
 * image parameter. Accept copies the ticked items back into the configuration, saves it through
 * the manager and raises Close with true; Cancel raises Close with false.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Input;
using Autodesk.Revit.DB;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Providers;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.QrBarcode;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;
using GalvoLio.Wpf.Extensions.Base;
using Prism.Events;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.UI.ViewModels
{
    /// <summary>
    /// One tickable row; Accept reads IsSelected back by matching Name.
    /// </summary>
    public class SelectableItem
    {
        public string Name { get; set; }

        public bool IsSelected { get; set; }
    }

    /// <summary>
    /// The QR code dialog: the configuration to use, which parameters its codes hold, the image parameter
    /// they go into and the types they keep to. OK keeps the configuration and closes the dialog.
    /// </summary>
    public class QrBarcodeMainViewModel : INotifyPropertyChanged
    {
        private readonly QrBarcodeRepositoryManager _manager;
        private readonly WriteToParameterProvider _writeToParameterProvider;
        private readonly List<ParamInfo> _parameters;
        private readonly List<string> _availableTypeFilters;
        private ParamInfo _writeToParameter;
        private QrBarcodeConfig _currentConfig;

        public QrBarcodeMainViewModel(DocumentContainer container, QrBarcodeRepositoryManager manager, IEventAggregator eventAggregator, Category category,
            ParamInfo writeToParameter, List<ParamInfo> parameters, WriteToParameterProvider writeToParameterProvider, List<string> availableTypeFilters)
        {
            _manager = manager;
            _writeToParameter = writeToParameter;
            _parameters = parameters;
            _writeToParameterProvider = writeToParameterProvider;
            _availableTypeFilters = availableTypeFilters;
            OkCommand = new RelayCommandWithRS(_ => Accept());
            CancelCommand = new RelayCommandWithRS(_ => Close?.Invoke(false));
            ChangeWriteToCommand = new RelayCommandWithRS(_ => ChangeWriteTo());
            // Assigned through the property so the tick lists are built; index 0 exists because
            // the manager adds a default when none are loaded.
            CurrentConfig = manager.Configs[0];
        }

        /// <summary>
        /// Raised with true after saving and false on cancel; a listener closes the window.
        /// </summary>
        public event Action<bool> Close;

        public event PropertyChangedEventHandler PropertyChanged;

        public List<QrBarcodeConfig> Configs => _manager.Configs;

        /// <summary>
        /// The configuration chosen; unless the parameter to write into is "by configuration", it writes
        /// into the parameter chosen.
        /// </summary>
        public QrBarcodeConfig CurrentConfig
        {
            get => _currentConfig;
            set
            {
                _currentConfig = value;
                // This changes the configuration object in memory before OK is pressed.
                if (_writeToParameter.Uid != ParamInfo.ByConfigGuid)
                    _currentConfig.MarkParameter = new EntryGuidAndName { Guid = _writeToParameter.Uid, Name = _writeToParameter.NameSource };
                // Rows are matched by name. A stored content parameter that is not in _parameters
                // gets no row, so Accept drops it from the configuration.
                ContentParameters = _parameters.Select(p => new SelectableItem { Name = p.Name, IsSelected = value.ContentParameters.Any(c => c.Name == p.Name) }).ToList();
                TypeFilters = _availableTypeFilters.Select(t => new SelectableItem { Name = t, IsSelected = value.TypeFilters.Contains(t) }).ToList();
                // All dependent properties are raised, because switching configuration changes
                // each of them.
                foreach (var name in new[] { nameof(CurrentConfig), nameof(ContentParameters), nameof(TypeFilters), nameof(WriteToName), nameof(Separator) })
                    PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
            }
        }

        public List<SelectableItem> ContentParameters { get; private set; }

        public List<SelectableItem> TypeFilters { get; private set; }

        /// <summary>
        /// Null while the configuration has no image parameter.
        /// </summary>
        public string WriteToName => CurrentConfig.MarkParameter?.Name;

        public string Separator
        {
            get => CurrentConfig.Separator;
            // Writes straight into the configuration; Accept saves it with the rest.
            set => CurrentConfig.Separator = value;
        }

        public ICommand OkCommand { get; }

        public ICommand CancelCommand { get; }

        public ICommand ChangeWriteToCommand { get; }

        public void Accept()
        {
            // The order follows _parameters, not the order of ticking, and each entry takes the
            // parameter's Uid as its GUID.
            CurrentConfig.ContentParameters = _parameters.Where(p => ContentParameters.Any(c => c.IsSelected && c.Name == p.Name))
                .Select(p => new EntryGuidAndName { Guid = p.Uid, Name = p.Name }).ToList();
            // Only ticked type names are kept; an empty list means the configuration does not
            // filter by type.
            CurrentConfig.TypeFilters = TypeFilters.Where(t => t.IsSelected).Select(t => t.Name).ToList();
            _manager.Save(CurrentConfig);
            Close?.Invoke(true);
        }

        private void ChangeWriteTo()
        {
            // Returns null when the pick is cancelled, which leaves everything as it was.
            var parameter = _writeToParameterProvider.Provide();
            if (parameter == null)
                return;
            _writeToParameter = parameter;
            // Assigning the same configuration runs the setter again. That applies the new
            // parameter and rebuilds the tick lists from the configuration's stored values.
            CurrentConfig = CurrentConfig;
        }
    }
}
