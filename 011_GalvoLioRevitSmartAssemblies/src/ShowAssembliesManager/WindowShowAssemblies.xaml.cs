/*
 * Code-behind for the assemblies window, which offers four commands as menu items and runs each
 * one through the task executor keyed by ModelessDomainName. The constructor sets up a
 * DocumentContainer and an ElementViewControl configured for ModelessExternalEvent. It then loads
 * the XAML, builds the menu items and sets DataContext to the window itself. Each Click handler
 * disables the window and hands a local function to the executor; the matching _Task method calls
 * WindowShowAssembliesLogic or the view controller, then re-enables the window. When the window
 * closes, the view controller is asked to unhide the elements it hid.
 */
using Tallenex.Mui;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Global;
using GalvoLio.Revit.Extentions.BIDGUI.ElementViewController;
using GalvoLio.Revit.FramingExtensions4D.Forms.Converters;
using GalvoLio.Utilities;

using Autodesk.Revit.UI;

using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Input;

namespace GalvoLio.Revit.SmartAssemblies.ShowAssembliesManager
{
    /// <summary>
    /// Interaction logic for WindowShowAssemblies.xaml
    /// </summary>
    public partial class WindowShowAssemblies : Window
    {

        private bool _loaded = false;
        private string _modelessDomainName = "";
        /// <summary>
        /// The setter forwards the name to the view controller. The controller was created in the
        /// constructor while the name was still empty, and ShowManager only assigns the real name
        /// afterwards.
        /// </summary>
        public string ModelessDomainName
        {
            get
            {
                return _modelessDomainName;
            }

            set
            {
                _modelessDomainName = value;
                if (_elementViewController != null)
                {
                    _elementViewController.ModelessDomainName = value;
                }
            }
        }


        private DocumentContainer _docH = null;
        private ElementViewControl _elementViewController = null;

        #region Menu
        /// <summary>
        /// Filled once by InitMenuItems in the order: two show commands, a separator, then isolate
        /// and unhide.
        /// </summary>
        private List<Control> _managerMenuItems = new List<Control>();

        public List<Control> ManagerMenuItems
        {
            get { return _managerMenuItems; }
            set { _managerMenuItems = value; }
        }
        #endregion

        #region YOUR CODE STARTS HERE
        public WindowShowAssemblies(UIApplication uiApp)
        {
            _docH = new DocumentContainer(uiApp, false, true);
            _elementViewController = new ElementViewControl(_docH);
            _elementViewController.FormDialogType = FormDialogType.ModelessExternalEvent;
            // At this point _modelessDomainName is still its empty default; the ModelessDomainName
            // setter replaces it later.
            _elementViewController.ModelessDomainName = ModelessDomainName;
            _elementViewController.UnhideOnIsolate = false;
            _elementViewController.UnhideCategoriesOnly = true;
            InitializeComponent();
            InitMenuItems();
            DataContext = this;
            Title = Localization.GetString("FormShowAssemblies");
        }
        /// <summary>
        /// Each wheel notch scrolls three lines, up for a positive Delta and down otherwise, so a
        /// Delta of 0 also scrolls down. Setting Handled suppresses the ScrollViewer's default
        /// wheel scrolling.
        /// </summary>
        private void ScrollViewer_PreviewMouseWheel(object sender, MouseWheelEventArgs e)
        {
            var s = sender as ScrollViewer;
            if (e.Delta > 0)
            {
                s.LineUp();
                s.LineUp();
                s.LineUp();
            }
            else
            {
                s.LineDown();
                s.LineDown();
                s.LineDown();
            }
            e.Handled = true;
        }
        private void InitMenuItems()
        {

            // A single OneWay binding is shared by all four items, so each item's Width follows
            // listViewCommands.ActualWidth through the ActualWidthCalculate converter.
            Binding binding = new Binding("ActualWidth");
            binding.Mode = BindingMode.OneWay;
            binding.Source = listViewCommands;
            binding.Converter = new ActualWidthCalculate();


            MenuItem miShowMainAssembly = new MenuItem();
            miShowMainAssembly.Name = "cShowMainAssembly";
            miShowMainAssembly.Header = Localization.GetString("cShowPrimaryAssembly", "Show Primary Assembly");
            miShowMainAssembly.Padding = new Thickness(-20, 3, -45, 3);
            miShowMainAssembly.SetBinding(MenuItem.WidthProperty, binding);
            miShowMainAssembly.Click += miShowMainAssembly_Click;

            MenuItem miShowMainAndSecondaryAssembly = new MenuItem();
            miShowMainAndSecondaryAssembly.Name = "cShowMainAndSecondaryAssembly";
            miShowMainAndSecondaryAssembly.Header = Localization.GetString("cShowMainAndSecondaryAssembly", "Show Primary & Secondary Assemblies");
            miShowMainAndSecondaryAssembly.Padding = new Thickness(-20, 3, -45, 3);
            miShowMainAndSecondaryAssembly.SetBinding(MenuItem.WidthProperty, binding);
            miShowMainAndSecondaryAssembly.Click += miShowMainAndSecondaryAssembly_Click;

            MenuItem miIsolateSelectedAssemblies = new MenuItem();
            miIsolateSelectedAssemblies.Name = "cIsolateSelectedAssemblies";
            miIsolateSelectedAssemblies.Header = Localization.GetString("cIsolateSelectedAssemblies", "Isolate Selected Assemblies");
            miIsolateSelectedAssemblies.Padding = new Thickness(-20, 3, -45, 3);
            miIsolateSelectedAssemblies.SetBinding(MenuItem.WidthProperty, binding);
            miIsolateSelectedAssemblies.Click += miIsolateSelectedAssemblies_Click;

            MenuItem miUnhideAssemblies = new MenuItem();
            miUnhideAssemblies.Name = "cUnhideAssemblies";
            miUnhideAssemblies.Header = Localization.GetString("cUnhideAssemblies", "Unhide Assemblies");
            miUnhideAssemblies.Padding = new Thickness(-20, 3, -45, 3);
            miUnhideAssemblies.SetBinding(MenuItem.WidthProperty, binding);
            miUnhideAssemblies.Click += miUnhideAssemblies_Click;



            ManagerMenuItems.Add(miShowMainAssembly);
            ManagerMenuItems.Add(miShowMainAndSecondaryAssembly);

            ManagerMenuItems.Add(new Separator());
            ManagerMenuItems.Add(miIsolateSelectedAssemblies);
            ManagerMenuItems.Add(miUnhideAssemblies);

           

            _loaded = true;
        }
        private void miShowMainAssembly_Click(object sender, RoutedEventArgs e)
        {
            // Disabling the window blocks further clicks until the task sets IsEnabled back to
            // true; if the action never runs, the window stays disabled.
            IsEnabled = false;
            // The local function captures sender and e, so the task receives the original click
            // arguments whenever the executor runs it.
            void action() { miShowMainAssembly_Task(sender, e); }
            ;
            // The executor is looked up by ModelessDomainName, the same name under which
            // ShowManager registered EnqueueTask.
            GalvoLio.Common.Excecutors.AppDomainBasedStatic.TaskExecutor.ExecuteTaskModalOrModless(action, ModelessDomainName);
        }
     
        public void miShowMainAssembly_Task(object sender, RoutedEventArgs e)
        {
            // ShowMainAssembly_Task catches its own exceptions, so the line that re-enables the
            // window is still reached when the command fails.
            WindowShowAssembliesLogic.ShowMainAssembly_Task(_docH.ActiveUiDocument);
            IsEnabled = true;
        }
        
        private void miShowMainAndSecondaryAssembly_Click(object sender, RoutedEventArgs e)
        {
            IsEnabled = false;
            void action() { miShowMainAndSecondaryAssembly_Task(sender, e); }
            ;
            GalvoLio.Common.Excecutors.AppDomainBasedStatic.TaskExecutor.ExecuteTaskModalOrModless(action, ModelessDomainName);
        }
        private void miShowMainAndSecondaryAssembly_Task(object sender, RoutedEventArgs e)
        {
            WindowShowAssembliesLogic.ShowMainAndSecondaryAssembly_Task(_docH.ActiveUiDocument);
            IsEnabled = true;
        }
        private void miIsolateSelectedAssemblies_Click(object sender, RoutedEventArgs e)
        {
            IsEnabled = false;
            void action() { miIsolateSelectedAssemblies_Task(sender, e); }
            // Isolate and Unhide go through the WithExternalEvent variant of the executor, while
            // the two show commands do not.
            GalvoLio.Common.Excecutors.AppDomainBasedStatic.TaskExecutor.ExecuteTaskModalOrModlessWithExternalEvent(action, ModelessDomainName);
        }
        private void miIsolateSelectedAssemblies_Task(object sender, RoutedEventArgs e)
        {
            // The field is passed by ref; the logic method only calls InitIsolateElements on it.
            WindowShowAssembliesLogic.IsolateSelectedAssemblies_Task(_docH.ActiveUiDocument, ref _elementViewController);
            IsEnabled = true;
        }
        private void miUnhideAssemblies_Click(object sender, RoutedEventArgs e)
        {
            IsEnabled = false;
            void action() { miUnhideAssemblies_Task(sender, e); }
            GalvoLio.Common.Excecutors.AppDomainBasedStatic.TaskExecutor.ExecuteTaskModalOrModlessWithExternalEvent(action, ModelessDomainName);
        }
        private void miUnhideAssemblies_Task(object sender, RoutedEventArgs e)
        {
            // Any exception from the unhide call is swallowed, so the window is always re-enabled
            // afterwards.
            try
            {
                _elementViewController.UnhideHiddenElementsWithTask();
            }
            catch
            {

            }
            IsEnabled = true;
        }


        /// <summary>
        /// WPF raises Closing before Closed, so the unhide is requested before ShowManager's Closed
        /// handler sets its flag. Closing is never cancelled here.
        /// </summary>
        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try
            {
                _elementViewController.UnhideHiddenElementsWithTask();
            }
            catch
            {

            }
        }
        #endregion
    }
}
