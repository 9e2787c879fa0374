/*
 * Lets the user copy dependent views from one chosen view onto other views of the same kind. The
 * constructor collects every view in the active document once. It fills the combo box with the
 * views that already own dependents. Choosing a combo entry fills the dependent grid with that
 * view's dependents and the target grid with views that can receive them. The checkbox handlers
 * and the two select-all buttons recount the ticked rows in both grids' DataTables, so the
 * duplicate button is enabled only when each grid has a tick. The duplicate click asks for copy
 * settings, then creates one new dependent for every ticked target and ticked dependent pair,
 * renames it, reports the results and closes the host window.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;


using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

using Tallenex.Mui;
using GalvoLio.Global;
using GalvoLio.ElementUtils;
using GalvoLio.ElementExtentions;
using GalvoLio.Utilities.Extensions;
using GalvoLio.Revit.Extentions.Common;
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.Extentions.Common.Serializations.RuleParameters;
using GalvoLio.Utilities.DataGridViewUtils;
using GalvoLio.Revit.SmartSheets.Classes;

using View = Autodesk.Revit.DB.View;




namespace GalvoLio.Revit.SmartSheets.Forms.UserControls
{
    /// <summary>
    /// Interaction logic for UCDependentViews.xaml
    /// </summary>
    public partial class UCDependentViews : System.Windows.Controls.UserControl
    {
        public UIApplication _uiApp;
        /// <summary>
        /// Views that own at least one dependent view. The value is the insertion position, so it
        /// equals the matching combo box item index used by the combo selection handler.
        /// </summary>
        private Dictionary<View, int> availableViewsForDependent = new Dictionary<View, int>();
        /// <summary>
        /// Candidate target views shown in dataGridSelectViews. The value is the row index, and the
        /// dictionary is rebuilt on every combo selection.
        /// </summary>
        private Dictionary<View, int> availableViews = new Dictionary<View, int>();
        /// <summary>
        /// Dependent views of the currently chosen parent. The value is the row index in
        /// dataGridSelectDependent.
        /// </summary>
        private Dictionary<View, int> availableViewsDep = new Dictionary<View, int>();

        /// <summary>
        /// Active document, used to resolve dependent view ids into View elements.
        /// </summary>
        private Document document;
        private ElementBrowser ucontrol = new ElementBrowser();

        public FormExitCodes ExitCode;
        public bool IsLoaded;
        public DialogResult dialogResult = DialogResult.OK;
        /// <summary>
        /// Every view element of the document. It is assigned only in the constructor and reused
        /// for the combo box and for each rebuild of the target grid.
        /// </summary>
        IList<Element> views;

        public UCDependentViews(UIApplication uiApp, List<ElementInfoCS> allElements)
        {
            // SetUCTitles indexes grid columns declared in XAML, so it must run after
            // InitializeComponent has built them.
            InitializeComponent();
            SetUCTitles();
          
            document = uiApp.ActiveUIDocument.Document;
            

            FilteredElementCollector collector = new FilteredElementCollector(document);
            views = collector.OfClass(typeof(View)).ToElements();

           
            #region DataGrid sorting
                // One sort handler instance serves both grids' Sorting events.
                DataGridSort ds = new DataGridSort();
                dataGridSelectViews.Sorting += new DataGridSortingEventHandler(ds.SortHandler);
                dataGridSelectDependent.Sorting += new DataGridSortingEventHandler(ds.SortHandler);

            #endregion
            
           
            // Returns how many views own dependents. When none do, there is nothing to copy from,
            // so the selection controls are disabled and only closing remains useful.
            int viewsToCopy = PopulateViewsWithDependentToCombo(document, views);
            document = uiApp.ActiveUIDocument.Document;
            if (viewsToCopy == 0)
            {
                System.Windows.MessageBox.Show(Localization.GetString("msg_NoDependentViews"));
                buttonSelectAllPrimary.IsEnabled = false;
                buttonSelectAllDependent.IsEnabled = false;
                comboBoxSelectViewForDependent.IsEnabled = false;
            }
        }
        #region PopulateViews
        /// <summary>
        /// Rebuilds the target grid for the chosen parent and returns the number of rows added. A
        /// view is listed when it is not itself a dependent and can be duplicated as a dependent.
        /// It must also differ from the parent in name or view type, and be of the same .NET class
        /// as the parent. Example: for parent "Level 1" (a ViewPlan, FloorPlan), the ViewPlan
        /// "Level 2" is listed, and a ceiling plan also named "Level 1" is listed because its type
        /// differs, but any ViewSection is skipped.
        /// </summary>
        private int PopulateViewsToDataGrid(IList<Element> views, Element parentViewEl)
        {
            DataTable dt = new DataTable();
            
            availableViews.Clear();


            // Row object arrays below must follow this column order. The element type column keeps
            // the class name of each view.
            dt.Columns.Add(GlobalConstantsSS.ColumnName_Selected, typeof(bool));
            dt.Columns.Add(GlobalConstantsSS.ColumnName_ViewName, typeof(string));
            dt.Columns.Add(GlobalConstantsSS.ColumnName_ViewType, typeof(string));
            dt.Columns.Add(GlobalConstantsSS.ColumnName_Discipline, typeof(string));
            dt.Columns.Add(GlobalConstantsSS.ColumnName_ElementType, typeof(string));

           
            var ch_view = parentViewEl as View;
            // Same duplicate option that the duplicate click uses later, so every listed view can
            // actually take the new dependent.
            var dupOption = ViewDuplicateOption.AsDependent;
            int i = 0;
            foreach (Element el in views)
            {
                Boolean chbValue = false;
                
                var view = el as View;
         
                // A primary view id below zero is Revit's invalid id, meaning the view is not
                // itself a dependent of another view.
                if (((view.GetPrimaryViewId().IntOrLong() < 0) && (view.CanViewBeDuplicated(dupOption))))
                {
                    // Name and type are compared together, so a same-named view of a different
                    // view type is still offered.
                    if (ch_view.Name != view.Name || ch_view.ViewType != view.ViewType)
                    {
                        if (parentViewEl.GetType().Name == el.GetType().Name)
                        {
                       
                            // The ViewType enum value is stored in a string column, so it is kept
                            // as its enum name, which the duplicate click later compares against.
                            dt.Rows.Add(new object[] { chbValue, el.Name, view.ViewType, view.Discipline.ToString(), el.GetType().Name });
                            // Rows and dictionary entries are added together, so i equals the row
                            // index of this view.
                            availableViews.Add(view, i);
                            i++;
                        }
                    }
                }
            }

            List<String> ViewTypesList = new List<String>();

            int viewsCount = availableViews.Keys.Count;
                

            // One entry per available view, with repeated types kept. The list count therefore
            // equals the number of grid rows.
            foreach (View viewKey in availableViews.Keys)
            {
                string localized_viewType = viewKey.ViewType.ToString();
                ViewTypesList.Add(localized_viewType);
            }

            treeViewAllViews.ItemsSource = ViewTypesList;

            dataGridSelectViews.ItemsSource = dt.DefaultView;
            return ViewTypesList.Count;
        }

        /// <summary>
        /// Fills the combo box with every view that has dependents, labelled "ViewType: Name", and
        /// returns how many there are. The combo items and dictionary are cleared together so their
        /// positions stay aligned; the first entry gets value 0, the next 1, and so on.
        /// </summary>
        private int PopulateViewsWithDependentToCombo(Document document, IList<Element> views)
        {
            availableViewsForDependent.Clear();
            comboBoxSelectViewForDependent.Items.Clear();
          
            foreach (Element el in views)
            {
              
                var view = el as View;
             
                if  (view.GetDependentViewIds().Count > 0)
                {
           
                    comboBoxSelectViewForDependent.Items.Add(view.ViewType.ToString() + ": " + view.Name);
                    availableViewsForDependent.Add(view, availableViewsForDependent.Count);
                }

            }

            return availableViewsForDependent.Count;
        }
        #endregion


        /// <summary>
        /// Hosts this control as the content of a new modal WPF window of 690 by 350. The return is
        /// Succeeded whatever the user did; the window is closed by the close button or after
        /// duplication.
        /// </summary>
        internal Result ShowDialog(List<Document> _allDocuments, List<ElementInfoCS> _allElements, HashSet<ElementInfoCS> _selectedElements)
        {
            Window dlg = new Window();
            dlg.Content = this;
            dlg.MinHeight = 350;
            dlg.MinWidth = 690;
            dlg.Height = 350;
            dlg.Width = 690;
            dlg.Title = Localization.GetString("miCreateDependent");
            dlg.ShowDialog();

            return Result.Succeeded;
        }
        /// <summary>
        /// Same modal hosting as the other overload, with the same Succeeded result.
        /// </summary>
        public Result ShowDialog(Boolean RefreshDataNeeded)
        {
            Window dlg = new Window();
            dlg.Content = this;
            dlg.MinHeight = 350;
            dlg.MinWidth = 690;
            dlg.Height = 350;
            dlg.Width = 690;
            dlg.Title = Localization.GetString("miCreateDependent");
            dlg.ShowDialog();

            return Result.Succeeded;
        }
 
        /// <summary>
        /// Applies localized captions. The column indexes refer to the grid columns in XAML order:
        /// two for the dependent grid, four for the target grid.
        /// </summary>
        private void SetUCTitles()
        {

                labelSelectDependent.Content = Localization.GetString("lb_selectDependent");
                
                labelSelectParentView.Content = Localization.GetString("lb_selectParent");
                labelSelectViews.Content = Localization.GetString("lb_selectViews");

                dataGridSelectDependent.Columns[0].Header = Localization.GetString("tb_Header_Select");
                dataGridSelectDependent.Columns[1].Header = Localization.GetString("tb_Header_DepViewName");
               
                dataGridSelectViews.Columns[0].Header = Localization.GetString("tb_Header_Select");
                dataGridSelectViews.Columns[1].Header = Localization.GetString("tb_Header_ViewName");

                dataGridSelectViews.Columns[2].Header = Localization.GetString("tb_Header_ViewType");
                dataGridSelectViews.Columns[3].Header = Localization.GetString("tb_Header_Discipline");

                // The select-all buttons later compare their own caption to the localized deselect
                // text to decide which way to toggle, so these captions set the starting state.
                buttonSelectAllDependent.Content = Localization.GetString("btn_SelectAll");
                buttonSelectAllPrimary.Content = Localization.GetString("btn_SelectAll");
                buttonDuplicateDependent.Content = Localization.GetString("btn_Duplicate_Dependent");
                buttonClose.Content = Localization.GetString("btn_Close");

            
        }

        private void UserControl_Loaded(object sender, RoutedEventArgs e)
        {

           
        }       
        /// <summary>
        /// An index of -1 occurs when the combo is cleared or nothing is chosen, and is ignored.
        /// </summary>
        private void comboBoxSelectViewForDependent_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {

            if (comboBoxSelectViewForDependent.SelectedIndex >= 0)
            {              
                // Picks the parent by position. This relies on the dictionary enumerating in
                // insertion order, which holds because entries are only ever added after a Clear.
                var viewParent = availableViewsForDependent.ElementAt<KeyValuePair<View, int>>(comboBoxSelectViewForDependent.SelectedIndex).Key;
                ICollection<ElementId> dependentViews = viewParent.GetDependentViewIds();
                availableViewsDep.Clear();

                #region dependentViews to datagrid

                    // The dependent grid only needs the tick and the name. The duplicate click
                    // finds the View again by name in availableViewsDep.
                    DataTable dt = new DataTable();
                    dt.Columns.Add(GlobalConstantsSS.ColumnName_Selected, typeof(bool));
                    dt.Columns.Add(GlobalConstantsSS.ColumnName_ViewName, typeof(string));
                    
                    int i = 0;
                    foreach (ElementId viewId in dependentViews)
                    {
                        Boolean chbValue = false;
                        // Each dependent id of the parent is resolved against the active document
                        // and cast to View.
                        View dView = (View)CollectorUtils.GetElement(document, viewId);
                        
                        dt.Rows.Add(new object[] { chbValue, dView.Name });
                        availableViewsDep.Add(dView, i);
                        i++;
                    }


                // Assigning a fresh table replaces the grid contents, so ticks from an earlier
                // parent are dropped.
                dataGridSelectDependent.ItemsSource = dt.DefaultView;

                #endregion

                // The target grid is rebuilt for the same parent after the dependent grid. A zero
                // count means no view can receive the dependents.
                if (PopulateViewsToDataGrid(views, viewParent) == 0)
                {
                    UtilitiesSS.ShowMessage("msg_NoViewsToCopy");
                }
            }
           
        }
        
        /// <summary>
        /// Toggles the dependent grid between all ticked and all cleared, deciding by the button's
        /// current caption. Clearing disables duplication. Ticking enables it only if at least one
        /// target row is ticked. Example: 3 dependents and 1 ticked target gives vs = 1, so the
        /// button is enabled. With no ticked target the button keeps its previous state.
        /// </summary>
        private void buttonSelectAllDependent_Click(object sender, RoutedEventArgs e)
        {
            DataTable dtDep = (dataGridSelectDependent.ItemsSource as DataView)?.Table;
            DataTable dt = (dataGridSelectViews.ItemsSource as DataView)?.Table;
            // Both grids must have been filled by a combo selection before the toggle can work.
            if (dtDep == null || dt == null)
                return;

            if (buttonSelectAllDependent.Content.ToString() == Localization.GetString("btn_DeselectAll"))
            {
                for (int r = 0; r < dtDep.Rows.Count; r++)
                {
                    dtDep.Rows[r][GlobalConstantsSS.ColumnName_Selected] = false;
                }
                // The table is reassigned so the grid shows the values written directly to the
                // rows.
                dataGridSelectDependent.ItemsSource = dtDep.DefaultView;

                buttonSelectAllDependent.Content = Localization.GetString("btn_SelectAll");
                
                this.buttonDuplicateDependent.IsEnabled = false;
            }
            else
            {
                for (int r = 0; r < dtDep.Rows.Count; r++)
                {
                    dtDep.Rows[r][GlobalConstantsSS.ColumnName_Selected] = true;
                }
                dataGridSelectDependent.ItemsSource = dtDep.DefaultView;

                buttonSelectAllDependent.Content = Localization.GetString("btn_DeselectAll");

                int vs = 0;
                for (int r2 = 0; r2 < dt.Rows.Count; r2++)
                {
                    // Tick values are compared as text, where a ticked boolean reads "True".
                    if (dt.Rows[r2][GlobalConstantsSS.ColumnName_Selected].ToString() == (true).ToString())
                    {
                        vs = vs + 1;
                    }
                }
                    

                if (vs > 0)
                {
                    this.buttonDuplicateDependent.IsEnabled = true;
                }
            }
            
        }

        /// <summary>
        /// Mirror of the dependent toggle for the target grid. Ticking all targets enables
        /// duplication only when some dependent row is already ticked.
        /// </summary>
        private void buttonSelectAllPrimary_Click(object sender, RoutedEventArgs e)
        {
            DataTable dtDep = (dataGridSelectDependent.ItemsSource as DataView)?.Table;
            DataTable dt = (dataGridSelectViews.ItemsSource as DataView)?.Table;
            if (dtDep == null || dt == null)
                return;

            if (buttonSelectAllPrimary.Content.ToString() == Localization.GetString("btn_DeselectAll"))
            {
                for (int r = 0; r < dt.Rows.Count; r++)
                {
                    dt.Rows[r][GlobalConstantsSS.ColumnName_Selected] = false;
                }
                dataGridSelectViews.ItemsSource = dt.DefaultView;

                buttonSelectAllPrimary.Content = Localization.GetString("btn_SelectAll");
                                
                this.buttonDuplicateDependent.IsEnabled = false;
            }
            else
            {
                for (int r = 0; r < dt.Rows.Count; r++)
                {
                    dt.Rows[r][GlobalConstantsSS.ColumnName_Selected] = true;
                }
                dataGridSelectViews.ItemsSource = dt.DefaultView;
                buttonSelectAllPrimary.Content = Localization.GetString("btn_DeselectAll");

                int vs = 0;
                for (int r2 = 0; r2 < dtDep.Rows.Count; r2++)
                {
                    if (dtDep.Rows[r2][GlobalConstantsSS.ColumnName_Selected].ToString() == (true).ToString())
                    {
                        vs = vs + 1;
                    }
                }

                if (vs > 0)
                {
                    this.buttonDuplicateDependent.IsEnabled = true;
                }
            }
        }
        /// <summary>
        /// Runs when a target-grid checkbox is ticked. It counts ticked rows in both tables. When
        /// several target rows are highlighted, it ticks all of them so one click marks the whole
        /// selection. The duplicate button is enabled once both counts are above zero, and it is
        /// not disabled from this handler when either count is zero.
        /// </summary>
        private void CheckBox_Checked(object sender, RoutedEventArgs e)
        {
            int dpCount = 0;
            int vCount = 0;
           
            DataTable dtD = (dataGridSelectDependent.ItemsSource as DataView).Table;
            DataTable dt = (dataGridSelectViews.ItemsSource as DataView).Table;
            if (dtD != null)
            {
                for (int r = 0; r < dtD.Rows.Count; r++)
                {
                    if (dtD.Rows[r][GlobalConstantsSS.ColumnName_Selected].ToString() == (true).ToString())
                    {
                        dpCount++;
                    }
                }

                for (int r = 0; r < dt.Rows.Count; r++)
                {
                    if (dt.Rows[r][GlobalConstantsSS.ColumnName_Selected].ToString() == (true).ToString())
                    {
                        vCount++;
                    }
                }

                // Propagation runs after counting, so rows ticked here are not part of vCount. The
                // enable test only needs each count to be at least one.
                if (dataGridSelectViews.SelectedItems.Count > 1)
                {
                    foreach (DataRowView row in dataGridSelectViews.SelectedItems)
                    {
                        row.Row.SetField(GlobalConstantsSS.ColumnName_Selected, true);
                    }
                }

                if ((dpCount > 0) && (vCount > 0))
                {
                    this.buttonDuplicateDependent.IsEnabled = true;
                }

            }
            else this.buttonDuplicateDependent.IsEnabled = false;
        }
        /// <summary>
        /// Runs when a target-grid checkbox is cleared. It counts ticks in both tables, clears
        /// every highlighted row when several are highlighted, and disables duplication when either
        /// grid's count is zero.
        /// </summary>
        private void CheckBox_Unchecked(object sender, RoutedEventArgs e)
        {
            DataTable dtD = (dataGridSelectDependent.ItemsSource as DataView).Table;
            DataTable dt = (dataGridSelectViews.ItemsSource as DataView).Table;
            int dpCount = 0;
            int vCount = 0;
            if (dtD != null)
            {
                for (int r = 0; r < dtD.Rows.Count; r++)
                {
                    if (dtD.Rows[r][GlobalConstantsSS.ColumnName_Selected].ToString() == (true).ToString())
                    {
                        dpCount++;
                    }
                }
                for (int r = 0; r < dt.Rows.Count; r++)
                {
                    if (dt.Rows[r][GlobalConstantsSS.ColumnName_Selected].ToString() == (true).ToString())
                    {
                        vCount++;
                    }
                }

                if (dataGridSelectViews.SelectedItems.Count > 1)
                {
                    foreach (DataRowView row in dataGridSelectViews.SelectedItems)
                    {
                        row.Row.SetField(GlobalConstantsSS.ColumnName_Selected, false);
                    }
                }

                if ((dpCount == 0) || (vCount == 0))
                {
                    this.buttonDuplicateDependent.IsEnabled = false;
                }
                
            }
            else this.buttonDuplicateDependent.IsEnabled = false;
        }

        /// <summary>
        /// Same as CheckBox_Checked, but the multi-row propagation applies to the highlighted rows
        /// of the dependent grid.
        /// </summary>
        private void CheckBoxD_Checked(object sender, RoutedEventArgs e)
        {
            DataTable dtD = (dataGridSelectDependent.ItemsSource as DataView).Table;
            DataTable dt = (dataGridSelectViews.ItemsSource as DataView).Table;
            int dpCount = 0;
            int vCount = 0;
            if (dtD != null)
            {
                for (int r = 0; r < dtD.Rows.Count; r++)
                {
                    if (dtD.Rows[r][GlobalConstantsSS.ColumnName_Selected].ToString() == (true).ToString())
                    {
                        dpCount++;
                    }
                }

                for (int r = 0; r < dt.Rows.Count; r++)
                {
                    if (dt.Rows[r][GlobalConstantsSS.ColumnName_Selected].ToString() == (true).ToString())
                    {
                        vCount++;
                    }
                }

                if (dataGridSelectDependent.SelectedItems.Count > 1)
                {
                    foreach (DataRowView row in dataGridSelectDependent.SelectedItems)
                    {
                        row.Row.SetField(GlobalConstantsSS.ColumnName_Selected, true);
                    }
                }

                if ((dpCount > 0) && (vCount > 0))
                {
                    this.buttonDuplicateDependent.IsEnabled = true;
                }

            }
            else this.buttonDuplicateDependent.IsEnabled = false;
        }
        /// <summary>
        /// Same as CheckBox_Unchecked, but clears the highlighted rows of the dependent grid.
        /// </summary>
        private void CheckBoxD_Unchecked(object sender, RoutedEventArgs e)
        {
            DataTable dtD = (dataGridSelectDependent.ItemsSource as DataView).Table;
            DataTable dt = (dataGridSelectViews.ItemsSource as DataView).Table;
            if (dtD != null)
            {
                int dpCount = 0;
                int vCount = 0;
                for (int r = 0; r < dtD.Rows.Count; r++)
                {
                    if (dtD.Rows[r][GlobalConstantsSS.ColumnName_Selected].ToString() == (true).ToString())
                    {
                        dpCount++;
                    }
                }

                for (int r = 0; r < dt.Rows.Count; r++)
                {
                    if (dt.Rows[r][GlobalConstantsSS.ColumnName_Selected].ToString() == (true).ToString())
                    {
                        vCount++;
                    }
                }
                if (dataGridSelectDependent.SelectedItems.Count > 1)
                {
                    foreach (DataRowView row in dataGridSelectDependent.SelectedItems)
                    {
                        row.Row.SetField(GlobalConstantsSS.ColumnName_Selected, false);
                    }
                }

                if ((dpCount == 0) || (vCount == 0))
                {
                    this.buttonDuplicateDependent.IsEnabled = false;
                }

            }
            else this.buttonDuplicateDependent.IsEnabled = false;
        }        
        /// <summary>
        /// Closes whichever window hosts this control, if there is one.
        /// </summary>
        private void buttonClose_Click(object sender, RoutedEventArgs e)
        {
            Window wnd = Window.GetWindow(this);
            if (wnd != null)
                wnd.Close();
        }

        /// <summary>
        /// Creates the new dependents. It first gets copy settings, then pairs every ticked target
        /// row with every ticked dependent row. Example: 2 ticked targets and 3 ticked dependents
        /// produce up to 6 new views. After the loops it shows a summary and closes the host
        /// window.
        /// </summary>
        private void buttonDuplicateDependent_Click(object sender, RoutedEventArgs e)
        {
            List<string> duplicatedDependentViews = new List<string>();
            List<string> duplicatedParentViews = new List<string>();

            DataTable dtDependent = (dataGridSelectDependent.ItemsSource as DataView).Table;
            DataTable dtViews = (dataGridSelectViews.ItemsSource as DataView).Table;

            SheetGeneratorInfo info = new SheetGeneratorInfo();
            string duplicatedStandardViews = string.Empty;
            string duplicatedDependent = string.Empty;


            // Loads the stored view-template rule set. If none is stored, a single boolean rule
            // defaulting to false is built so the settings dialog still has that option.
            RuleParameterSet viewTemplateRuleParameter = RuleParameterSet.Init(GlobalConstantsSS.RuleParameterName_ViewTemplate);
            if (viewTemplateRuleParameter == null)
            {
                viewTemplateRuleParameter = new RuleParameterSet();
                viewTemplateRuleParameter.RuleParameters = new List<RuleParameter>();
                RuleParameter rp = new RuleParameter();
                rp.Name = GlobalConstantsSS.RuleParameterName_ViewTemplate;
                rp.ToolTipDescription = GlobalConstantsSS.RuleParameterToolTip_ViewTemplate;
                rp.Caption = Localization.GetString("CreateSheetsSettings_rbViewTemplate");
                rp.ValueString = Convert.ToString(false);
                rp.SetDataType(typeof(Boolean));
                viewTemplateRuleParameter.RuleParameters.Add(rp);
            }


            RuleParameterSet rps;
            // The settings dialog fills info with flags such as Crop, Scale and ViewTemplate. Any
            // result other than OK returns before any view is created.
            if (UtilitiesSS.GetRuleParameters(ref info, out rps, viewTemplateRuleParameter) != DialogResult.OK)
                return;


            ViewManager vm = new ViewManager();

                for (int r = 0; r < dtViews.Rows.Count; r++)
                {
                    string str = dtViews.Rows[r][GlobalConstantsSS.ColumnName_Selected].ToString();
                    Boolean boolStr = true;
                    if (str == boolStr.ToString()) 
                    {
                        dtViews.Rows[r][GlobalConstantsSS.ColumnName_ViewName].ToString();
                      
                        View viewDuplicate = null;
                        // Finds the target View by matching both name and view type text to the
                        // row. If several match, the last one wins.
                        foreach (View viewKey in availableViews.Keys)
                        {
                            if (viewKey.Name == dtViews.Rows[r][GlobalConstantsSS.ColumnName_ViewName].ToString())
                            {
                                var locViewType = viewKey.ViewType;
                                if (locViewType.ToString() == dtViews.Rows[r][GlobalConstantsSS.ColumnName_ViewType].ToString())
                                {
                                    viewDuplicate = viewKey;
                                }
                            }
                        }

                        for (int rDep = 0; rDep < dtDependent.Rows.Count; rDep++)
                        {
                            str = dtDependent.Rows[rDep][GlobalConstantsSS.ColumnName_Selected].ToString();
                            boolStr = true;
                            if (str == boolStr.ToString())
                            {
                                dtDependent.Rows[rDep][GlobalConstantsSS.ColumnName_ViewName].ToString();
                                View viewDependent = null;
                                // Dependents are matched by name only, because all of them belong
                                // to the one chosen parent.
                                foreach (View vKey in availableViewsDep.Keys)
                                {
                                    if (vKey.Name == dtDependent.Rows[rDep][GlobalConstantsSS.ColumnName_ViewName].ToString())
                                    {
                                        viewDependent = vKey;
                                    }
                                }
                            
                                // Any exception for this pair ends work on that pair silently, and
                                // the loop continues with the next pair.
                                try
                                {
                                    var dpOption = ViewDuplicateOption.AsDependent;


                                    if (viewDuplicate.CanViewBeDuplicated(dpOption))
                                    {
                                        // Duplicates the target as a new dependent of itself, then
                                        // regenerates so the new element can be fetched and
                                        // edited.
                                        ElementId idNewView = viewDuplicate.Duplicate(dpOption);
                                        DocumentRefreshUtils.RegenerateDocument(viewDuplicate.Document);
                                        var viewNew = viewDuplicate.Document.GetElement(idNewView) as View;
                                        

                                        string newViewName = null;
                                        // Builds the new name from the dependent's name by
                                        // replacing its primary view's name with the target's
                                        // name. Example: primary "Level 1", dependent "Level 1 -
                                        // Part A", target "Level 2" gives index 0 and length 7, so
                                        // a = "", c = " - Part A" and the result is "Level 2 -
                                        // Part A". If the primary name does not appear, as with
                                        // dependent "Zone A", the result is "Zone A _ Level 2".
                                        if (viewDependent.Name.IndexOf(CollectorUtils.GetElement(viewDuplicate.Document, viewDependent.GetPrimaryViewId().IntOrLong()).Name) < 0)
                                        {
                                            newViewName = viewDependent.Name + " _ " + viewDuplicate.Name;
                                        }
                                        else
                                        {
                                            int index = viewDependent.Name.IndexOf(CollectorUtils.GetElement(viewDuplicate.Document, viewDependent.GetPrimaryViewId().IntOrLong()).Name);
                                            int length = CollectorUtils.GetElement(viewDuplicate.Document, viewDependent.GetPrimaryViewId().IntOrLong()).Name.Length;

                                            string a = viewDependent.Name.Substring(0, (index));
                                            string c = viewDependent.Name.Substring((index) + (length));
                                            newViewName = a + viewDuplicate.Name + c;
                                        }
                                   

                                        if (newViewName != null)
                                        {
                                            try
                                            {
                                                // Setting a name can throw, for example when the
                                                // name is already taken. The catch then asks
                                                // ViewManager for another name of the target's view
                                                // type. If that also fails, the outer catch skips
                                                // the rest of this pair.
                                                viewNew.Name = newViewName;
                                            }
                                            catch
                                            {
                                                newViewName = vm.GetNewViewName1(newViewName, viewDuplicate.ViewType);
                                                viewNew.Name = newViewName;
                                            }
                                        }

                                        // Regenerates after the rename so the settings below apply
                                        // to an up-to-date view.
                                        DocumentRefreshUtils.RegenerateDocument(viewDuplicate.Document);

                                        //apply settings
                                        View viewDNew = viewNew;
                                        View view = viewDependent;

                                        // Each setting is copied from the source dependent only
                                        // when its flag was chosen and the new view has the same
                                        // class as the source.
                                        if (info.Crop)
                                        {
                                            if (viewDNew.GetType().Name == view.GetType().Name)
                                                viewNew.CropBox = viewDependent.CropBox;
                                        }

                                        if (info.DetailLevel)
                                        {
                                            if (viewDNew.GetType().Name == view.GetType().Name)
                                                viewNew.DetailLevel = viewDependent.DetailLevel;
                                        }

                                        if (info.Scale)
                                        {
                                            if (viewDNew.GetType().Name == view.GetType().Name)
                                                viewNew.Scale = viewDependent.Scale;
                                        }

                                        if (info.VisualStyle)
                                        {
                                            if (viewDNew.GetType().Name == view.GetType().Name)
                                            {
                                            // Visual style is copied as the text value of the
                                            // model graphics style parameter.
                                            ParameterUtilsAc.SetParameterValue(viewNew, BuiltInParameter.MODEL_GRAPHICS_STYLE, ParameterUtilsAc.GetParameterValue(viewDependent, BuiltInParameter.MODEL_GRAPHICS_STYLE).ToString());
                                            }
                                        }

                                        if (info.ViewTemplate)
                                        {
                                            if (viewDNew.GetType().Name == view.GetType().Name)
                                                viewNew.ViewTemplateId = viewDependent.ViewTemplateId;
                                        }

                                    
                                        // This list collects the targets as "Name (ViewType)".
                                        // Each target is added only once, however many dependents
                                        // it received.
                                        if (!duplicatedDependentViews.Contains(viewDuplicate.Name + " (" + viewDuplicate.ViewType.ToString() + ")"))
                                        {
                                            duplicatedDependentViews.Add(viewDuplicate.Name + " (" + viewDuplicate.ViewType.ToString() + ")");
                                        }

                                        // This list collects the source dependent names, each
                                        // added only once.
                                        if (!duplicatedParentViews.Contains(viewDependent.Name))
                                        {
                                            duplicatedParentViews.Add(viewDependent.Name);
                                        }
                                    }
                               
                                    else
                                    {
                                        // A target that cannot take a dependent is logged with its
                                        // name and id, and no view is created for that pair.
                                        LoggerByDataTable.WriteLine(string.Format(Localization.GetString("messageViewCanNotBeDuplicated"), viewDuplicate.Name, viewDuplicate.Id));
                                    }


                                }
                                catch (Exception) { }
                            }
                        }
                    }
                }

            // Both lists are joined as indented bullet lines for the summary message.
            foreach (string item in duplicatedDependentViews)
            {
                duplicatedStandardViews = duplicatedStandardViews + "\n   * " + item;
            }
            foreach (string item in duplicatedParentViews)
            {
                duplicatedDependent = duplicatedDependent + "\n   * " + item;
            }

            // The summary is shown even when no view was created, and the window then closes.
            System.Windows.MessageBox.Show("Dependent View(s): " + duplicatedDependent + "\n\nsuccessfully created on View(s): " + duplicatedStandardViews);
            
            Window wnd = Window.GetWindow(this);
            if (wnd != null)
                wnd.Close();
        }

        private void dataGridSelectDependent_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
           
        }

        private void dataGridSelectViews_Sorting(object sender, System.Windows.Controls.DataGridSortingEventArgs e)
        {
        }
    }
}
