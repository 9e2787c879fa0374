/*
 * Shows configuration selection as a dialog that the view model closes through its Close event,
 * which carries the dialog result. The single-argument constructor supplies an empty view
 * initializer. Both the close path and the Closing handler detach the view model event, so the
 * view model holds no handler pointing at a closed window.
 */
using System.ComponentModel;
using System.Windows;
using GalvoLio.Common.UI.ViewInitialization;
using GalvoLio.Common.UI.ViewInitialization.ViewInitiliazers;
using GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Base;
using GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.ViewModels;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Views
{
    public partial class ConfigurationSelectionMainView : Window
    {
        public ConfigurationSelectionMainView(ViewModelBaseForDetails viewModel)
            : this(viewModel, new EmptyViewInitializer()) { }
        /// <summary>
        /// Preloader.Load runs before InitializeComponent, and the initializer runs before
        /// DataContext is set.
        /// </summary>
        public ConfigurationSelectionMainView(ViewModelBaseForDetails viewModel, IViewInitializer viewInitializer)
        {
            GalvoLio.Wpf.Preload.Preloader.Load();
            InitializeComponent();
            viewInitializer.InitializeView(this);
            DataContext = viewModel;
            viewModel.Close += CloseView;
            this.Closing += ViewClosing;
        }
        private void ViewClosing(object sender, CancelEventArgs e)
        {
            ((ConfigurationSelectionMainViewModel)DataContext).Close -= CloseView;
        }
        #region Private Methods
        /// <summary>
        /// Detaching first means the Closing handler's second detach does nothing.
        /// </summary>
        private void CloseView(bool result)
        {
            ((ConfigurationSelectionMainViewModel)DataContext).Close -= CloseView;
            DialogResult = result;
            Close();
        }
        #endregion
    }
}
