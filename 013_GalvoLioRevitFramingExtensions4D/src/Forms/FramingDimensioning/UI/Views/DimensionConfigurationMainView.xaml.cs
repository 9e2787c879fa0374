/*
 * Shows the dimension configuration dialog. Once the window has loaded, it calls the view model's
 * Load a single time. The view model's Close event closes the window with its result and skips the
 * Closing cleanup. A close by the user instead calls CloseView(false) on the view model, sets a
 * false result and clears DataContext.
 */
using System.ComponentModel;
using System.Windows;
using GalvoLio.Common.UI.ViewInitialization;
using GalvoLio.Common.UI.ViewInitialization.ViewInitiliazers;
using GalvoLio.Wpf.Preload;
using GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.ViewModels;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Views
{
    public partial class DimensionConfigurationMainView : Window
    {
        public DimensionConfigurationMainView(DimensionConfigurationMainViewModel viewModel)
            : this(viewModel, new EmptyViewInitializer()) { }
        public DimensionConfigurationMainView(DimensionConfigurationMainViewModel viewModel, IViewInitializer viewInitializer)
        {
            Preloader.Load();
            InitializeComponent();
            viewInitializer.InitializeView(this);
            DataContext = viewModel;
            // Load detaches itself, so the view model loads once even if Loaded fires again.
            Loaded += Load;
            viewModel.Close += CloseView;
            Closing += ViewClosing;
        }
        private void ViewClosing(object sender, CancelEventArgs e)
        {
            // Unsubscribing first prevents re-entry when cleanup runs during closing.
            Closing -= ViewClosing;
            ((DimensionConfigurationMainViewModel)DataContext).Close -= CloseView;
            ((DimensionConfigurationMainViewModel)DataContext).CloseView(false);
            DialogResult = false;
            DataContext = null;
        }
        #region Private Methods
        private void CloseView(bool result)
        {
            // Detaching Closing first keeps the result passed in from being overwritten with
            // false.
            Closing -= ViewClosing;
            ((DimensionConfigurationMainViewModel)DataContext).Close -= CloseView;
            DialogResult = result;
            Close();
        }
        private void Load(object sender, System.EventArgs args)
        {
            Loaded -= Load;
            ((DimensionConfigurationMainViewModel)DataContext).Load();
        }
        #endregion
    }
}
