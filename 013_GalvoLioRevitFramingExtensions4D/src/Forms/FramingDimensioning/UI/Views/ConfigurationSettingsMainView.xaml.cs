/*
 * Shows configuration settings as a dialog with two close paths. When the view model raises Close,
 * CloseView detaches both handlers and closes with the given result. When the user closes the
 * window, ViewClosing notifies the view model with false, sets a false result and clears
 * DataContext.
 */
using System.ComponentModel;
using System.Windows;
using GalvoLio.Common.UI.ViewInitialization;
using GalvoLio.Common.UI.ViewInitialization.ViewInitiliazers;
using GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.ViewModels;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Views
{
    public partial class ConfigurationSettingsMainView : Window
    {
        public ConfigurationSettingsMainView(ConfigurationSettingsMainViewModel viewModel)
            : this(viewModel, new EmptyViewInitializer()) { }
        public ConfigurationSettingsMainView(ConfigurationSettingsMainViewModel viewModel, IViewInitializer viewInitializer)
        {
            InitializeComponent();
            viewInitializer.InitializeView(this);
            DataContext = viewModel;
            viewModel.Close += CloseView;
            Closing += ViewClosing;
        }
        private void ViewClosing(object sender, CancelEventArgs e)
        {
            // Detaching itself first keeps this cleanup from running twice.
            Closing -= ViewClosing;
            ((ConfigurationSettingsMainViewModel)DataContext).Close -= CloseView;
            ((ConfigurationSettingsMainViewModel)DataContext).CloseView(false);
            // A user-initiated close always ends with a false dialog result.
            DialogResult = false;
            DataContext = null;
        }
        #region Private Methods
        private void CloseView(bool result)
        {
            // Removing the Closing handler before Close() stops ViewClosing from replacing the
            // result with false and calling back into the view model.
            Closing -= ViewClosing;
            ((ConfigurationSettingsMainViewModel)DataContext).Close -= CloseView;
            DialogResult = result;
            Close();
        }
        #endregion
    }
}
