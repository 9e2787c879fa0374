/*
 * Shows a WPF canvas window that also acts as a Revit external event handler. On load the
 * TrussCanvasVM data context zooms to the model. OK accepts and closes the window and, unless
 * IsEdit is set, raises RT.ModelessCreate.ExEvent. Revit then calls Execute, which runs genData.Go
 * and shows any exception from it in a task dialog.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

using Canvas;

using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using Autodesk.Revit.UI;

namespace GalvoLio.Truss.AssemblyTT.Forms
{
    public partial class EditProfile : Window, ICanvasOwner, IExternalEventHandler
    {
        /// <summary>
        /// Must be set before Execute runs, because Execute calls Go on it without a null check; a
        /// null here shows up only as an error dialog.
        /// </summary>
        public GalvoLio.Truss.AssemblyTT.RT.TrussGenData genData;

        private Document _projectDocument;
        /// <summary>
        /// False makes OK also raise the creation event; true makes OK just close the window.
        /// </summary>
        public bool IsEdit = false;

        public Document ProjectDocument
        {
            get => _projectDocument;
            set => _projectDocument = value;
        }

        public EditProfile()
        {
            InitializeComponent();

            // Zooming waits for Loaded, which comes after layout; if DataContext is not a
            // TrussCanvasVM the call throws and the zoom is silently skipped.
            Loaded += MainWindow_Loaded;
            windowsFormsHost1.Focus();
        }
        private void MainWindow_Loaded(object sender, RoutedEventArgs e)
        {
            try
            {
                (DataContext as Forms.VM.TrussCanvasVM).ZoomToModel();
            }
            catch (Exception)
            {

            }
        }

        public void SetPositionInfo(UnitPoint unitpos)
        {
        }

        public void SetSnapInfo(ISnapPoint snap)
        {
        }

        private void buttonCancel_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        public void Execute(UIApplication app)
        {
            try
            {
                try
                {
                    genData.Go();
                }
                catch (Exception ex)
                {
                    TaskDialog.Show("Error", ex.Message);
                }
            }
            catch (Exception)
            {

            }
        }

        public string GetName()
        {
            return "AdditionalDetailsServiceSelectAndInsertEventHandler";
        }

        private void buttonOK_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
            Close();

            // Raise only queues the request; Revit calls Execute later, after this click handler
            // returns.
            if(!IsEdit)
            {
                RT.ModelessCreate.ExEvent.Raise();
            }
        }

        public void EscapePressed()
        {
           
        }

        private void toolBar1_Loaded(object sender, RoutedEventArgs e)
        {
            try
            {
                ToolBar toolBar = sender as ToolBar;
                // Named parts come from the ToolBar's control template; a template lacking
                // OverflowGrid or MainPanelBorder yields null and that step is skipped.
                var overflowGrid = toolBar.Template.FindName("OverflowGrid", toolBar) as FrameworkElement;
                if (overflowGrid != null)
                {
                    overflowGrid.Visibility = Visibility.Collapsed;
                }

                // Get the MainPanelBorder and reset it's Margin
                var mainPanelBorder = toolBar.Template.FindName("MainPanelBorder", toolBar) as FrameworkElement;
                if (mainPanelBorder != null)
                {
                    mainPanelBorder.Margin = new Thickness();
                }
            }
            catch (Exception)
            {

            }
        }

        private void XXYYZZ_KeyDown(object sender, KeyEventArgs e)
        {
        }

        private void XXYYZZ_PreviewKeyDown(object sender, KeyEventArgs e)
        {
        }

        private void mainWindow_ContentRendered(object sender, EventArgs e)
        {
        }
    }
}
