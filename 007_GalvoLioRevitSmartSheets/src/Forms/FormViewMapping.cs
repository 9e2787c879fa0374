/*
 * Shows a dialog where the user lays out views onto sheets: a DataGridView is bound to a DataTable
 * whose first column is a sheet label and whose other columns, one per template view, hold
 * ViewInfo entries picked from combo boxes. Row 0 holds the templates themselves and stays hidden,
 * and later rows are the sheets to create. When a combo selection changes, the handler writes the
 * choice into the table, blanks other cells that hold the same view, moves the displaced view to a
 * new row and drops rows left empty, using the _oldValue captured at CellBeginEdit. After OK
 * passes CheckViews, the caller reads ViewMap, which turns the table back into rows of ViewInfo
 * and resolves text cells through _views.
 */
using GalvoLio.Revit.SmartSheets.Classes;
using Autodesk.Revit.DB;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using GalvoLio.Revit.Extentions.Common.Controls;
using Tallenex.Mui;


namespace GalvoLio.Revit.SmartSheets.Forms {
    internal partial class FormViewMapping : System.Windows.Forms.Form {
        /// <summary>
        /// Mapping table Sheets&Views with changings by user
        /// </summary>
        public List<List<ViewInfo>> ViewMap {
            get {
                // In one-row mode the hidden template row 0 is skipped; otherwise every table row,
                // row 0 included, is returned.
                int startRow = 0;
                if(_oneRowMapping) {
                    startRow = 1; // skip the template row
                }
                List<List<ViewInfo>> data = new List<List<ViewInfo>>();
                for(int i = startRow; i < _data.Rows.Count; i++) {
                    List<ViewInfo> row = new List<ViewInfo>();
                    // Starts at 1 to skip the sheet-name column, so index 0 of each inner list
                    // corresponds to table column 1.
                    for(int ii = 1; ii < _data.Columns.Count; ii++) {
                        ViewInfo viewInfo = null;
                        if(_data.Rows[i][ii] is ViewInfo) {
                            viewInfo = _data.Rows[i][ii] as ViewInfo;
                        } else {
                            // A cell can hold a display-name string instead of a ViewInfo object,
                            // so the string is resolved through _views.
                            if(_data.Rows[i][ii] is string) {
                                if(_views.ContainsKey((string)_data.Rows[i][ii])) {
                                    viewInfo = _views[(string)_data.Rows[i][ii]];
                                } else {
                                    // A name carrying ViewInfo.DuplicatePrefix resolves to a clone
                                    // of the base view, marked Duplicate. The clone keeps the
                                    // shared entry in _views from being changed.
                                    var key = ((string)_data.Rows[i][ii]).Replace(ViewInfo.DuplicatePrefix, string.Empty);
                                    if(_views.ContainsKey(key)) {
                                        viewInfo = _views[key].Clone();
                                        viewInfo.Action = ViewInfo.ViewInfoAction.Duplicate;
                                    }
                                }
                            }
                        }
                        // Null, Type-less and placeholder entries all become null, so every inner
                        // list keeps one slot per view column and positions still line up with the
                        // templates.
                        if(!IsEmpty(viewInfo)) {
                            // The first view column is treated as the sheet's main view.
                            if(ii == 1) {
                                viewInfo.isMainView = true;
                            }

                            row.Add(viewInfo);
                        } else {
                            row.Add(null); // Empty row
                        }
                    }
                    data.Add(row);
                }
                return data;
            }
        }

        /// <summary>
        /// Maps display name to ViewInfo for resolving text cells. Templates are added with Add,
        /// which throws on a repeated name; config views skip names already present, so the first
        /// entry wins.
        /// </summary>
        private Dictionary<string, ViewInfo> _views = new Dictionary<string, ViewInfo>();

        /// <summary>
        /// The view the current cell held when editing began. The combo handler also resets it to
        /// the new selection, so the same item picked again is ignored.
        /// </summary>
        private ViewInfo _oldValue;
        /// <summary>
        /// Placeholder for an empty cell. IsEmpty compares against it by reference, so it must be
        /// this instance and not a copy.
        /// </summary>
        ViewInfo _emptyData = new ViewInfo() { Name = Localization.GetString(nameof(SmartSheets.Classes.Strings.lbEmptyPlus)) };
        /// <summary>
        /// Bound to dgMap. Column 0 is the sheet label and columns 1..N are the view columns, one
        /// per template; row 0 is the template row.
        /// </summary>
        private DataTable _data = new DataTable();

        /// <summary>
        /// Guards comboBox_SelectedIndexChanged against re-entry while it writes to bound rows.
        /// </summary>
        private bool _isEditing;

        private System.ComponentModel.IContainer components = null;
        public System.Windows.Forms.DataGridView dgMap;
        private System.Windows.Forms.Panel butoonPanel;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel4;
        private System.Windows.Forms.Button buttonCancel;
        private System.Windows.Forms.Button buttonOK;
        private System.Windows.Forms.ContextMenuStrip cmMain;
        private System.Windows.Forms.ToolStripMenuItem miDeleteMaping;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.CheckBox checkBoxGroupViewsByType;

        #region Constructors

        /// <summary>
        /// Localizes control texts only outside the designer.
        /// </summary>
        public FormViewMapping() {
            InitializeComponent();
            if(!DesignMode) {
                Localization.SetControlsText(this);
            }
        }

        /// <summary>
        /// These three fields keep the constructor arguments so the checkbox handler can rebuild
        /// the grid and the combo and binding handlers can look up the templates.
        /// </summary>
        IEnumerable<ViewInfo> _templatesViews = null;
        SheetGeneratorInfo _config = null;
        private bool _oneRowMapping = false;

        /// <summary>
        /// One-row mode: only this constructor hooks DataBindingComplete, which strips the template
        /// row's combos and trims the grid to a single mapping row.
        /// </summary>
        public FormViewMapping(IEnumerable<ViewInfo> templateViews, SheetGeneratorInfo config, bool oneRowMapping) : this() {
            _templatesViews = templateViews;
            _config = config;
            _oneRowMapping = oneRowMapping;
            dgMap.DataBindingComplete += new DataGridViewBindingCompleteEventHandler(dgMap_DataBindingComplete);
            InitForm(templateViews, config); // load config to the form
        }

        /// <summary>
        /// Multi-row mode: the dirty-state hook commits each combo pick at once, so the selection
        /// handler runs without the user leaving the cell.
        /// </summary>
        public FormViewMapping(IEnumerable<ViewInfo> templateViews, SheetGeneratorInfo config) : this() {
            _templatesViews = templateViews;
            _config = config;
            dgMap.CurrentCellDirtyStateChanged += dgMap_CurrentCellDirtyStateChanged; ;

            InitFormNew(templateViews, config); // load config to the form
        }

        #region CheckBox group views by type

        /// <summary>
        /// Rebuilds the grid from the stored templates and config each time the box is toggled,
        /// grouped or not.
        /// </summary>
        private void checkBoxGroupViewsByType_CheckedChanged(object sender, EventArgs e) {
            if(checkBoxGroupViewsByType.Checked) {
                InitFormWithGrouped(_templatesViews, _config); // load config to the form
            } else {
                InitFormNew(_templatesViews, _config); // load config to the form
            }
        }
        #endregion

        private void InitForm(IEnumerable<ViewInfo> templateViews, SheetGeneratorInfo config) {
            ClearData();

            _data.Columns.Add(GlobalConstantsSS.ColumnName_SheetName, typeof(string));

            dgMap.AutoGenerateColumns = false;
            dgMap.Columns.Add(GlobalConstantsSS.ColumnName_SheetName, Localization.GetString(nameof(SmartSheets.Classes.Strings.lbSheetName)));
            dgMap.Columns[0].DataPropertyName = GlobalConstantsSS.ColumnName_SheetName;
            dgMap.Columns[0].DefaultCellStyle.BackColor = SystemColors.ControlLight;

            // ElementAt below walks the sequence again on each pass, so templateViews should be a
            // stable collection.
            int countTemplates = templateViews.Count();
            DataRow row = _data.Rows.Add();
            row[0] = Localization.GetString(nameof(SmartSheets.Classes.Strings.lbTemplatePlus));
            for(int i = 1; i <= countTemplates; i++) {
                var template = templateViews.ElementAt(i - 1);
                const string columnCaption = GlobalConstantsSS.ColumnName_View;

                var dgvCbc = new DataGridViewComboBoxColumn();
                dgvCbc.DisplayMember = GlobalConstantsSS.ColumnName_DisplayName;
                // Only multi-row mode offers the empty placeholder and, for views not taken from
                // an assembly, a Duplicate clone of the template.
                if(!_oneRowMapping) {
                    dgvCbc.Items.Add(_emptyData);
                    if(template.AssemblyInstance == null) {
                        var clone = template.Clone();
                        clone.Action = ViewInfo.ViewInfoAction.Duplicate;
                        dgvCbc.Items.Add(clone);
                    }
                }
                dgvCbc.Items.Add(template);

                // A null cell value in this column is stored back as the shared placeholder.
                dgvCbc.DefaultCellStyle.DataSourceNullValue = _emptyData;

                foreach(ViewInfo view in config.Views) {
                    dgvCbc.Items.Add(view);
                }

                dgvCbc.Sorted = true;

                // The grid column's Name and DataPropertyName match the DataTable column added
                // below, which is what binds the combo to its table column.
                dgvCbc.Name = columnCaption + i.ToString();
                dgvCbc.HeaderText = template.DisplayName;
                dgvCbc.DataPropertyName = columnCaption + i.ToString();
                dgMap.Columns.Add(dgvCbc);
                var column = new DataColumn(GlobalConstantsSS.ColumnName_View + i.ToString(), typeof(ViewInfo));
                _data.Columns.Add(column);
                row[i] = template;
                _views.Add(template.DisplayName, template);

            }

            int actualColumns = countTemplates;

            int rowNo = 0, columnNo = 0;
            // Fills config views across the view columns, row by row. With 3 templates and 7
            // views: view 0 goes to row 1 col 1, view 3 to row 2 col 1, and view 6 to row 3 col 1;
            // rows are added as needed.
            for(int i = 0; i < config.Views.Count; i++) {
                rowNo = i / actualColumns + 1;
                DataRow rowX = null;
                if(rowNo >= _data.Rows.Count) {
                    rowX = _data.Rows.Add();
                } else {
                    rowX = _data.Rows[rowNo];
                }
                columnNo = i % actualColumns + 1;
                rowX[0] = Localization.GetString(nameof(SmartSheets.Classes.Strings.lbNewDrawing));
                rowX[columnNo] = config.Views[i];
                var key = config.Views[i].DisplayName;
                if(!_views.ContainsKey(key)) {
                    _views.Add(config.Views[i].DisplayName, config.Views[i]);
                }
            }
            // Marks the cell after the last placed view with the placeholder. In the 7-view
            // example columnNo becomes 2, which is less than the 4 grid columns, so row 3 col 2
            // becomes empty.
            columnNo += 1;
            if(columnNo < dgMap.Columns.Count)
                _data.Rows[rowNo][columnNo] = _emptyData;
            // Moves the binding position off the hidden template row when there is at least one
            // real row.
            if(_data.Rows.Count > 1)
                BindingContext[_data].Position = 1;
            dgMap.DataSource = _data;

            dgMap.Rows[0].ReadOnly = true;
            dgMap.Columns[0].ReadOnly = true;
            dgMap.Columns[0].AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells;
            dgMap.Rows[0].Visible = false;


            // if only one row
            if(_oneRowMapping) {
                dgMap.Columns[GlobalConstantsSS.ColumnName_SheetName].Visible = false; // not visible SheetName column
            }
        }

        /// <summary>
        /// Unbinds first so that clearing rows and columns does not go through the old data source.
        /// Afterwards the init methods start from an empty grid and a new table and dictionary.
        /// </summary>
        private void ClearData() {
            if(dgMap.DataSource != null) {
                dgMap.DataSource = null;
            }
            _views = new Dictionary<string, ViewInfo>();
            _data = new DataTable();
            if((dgMap.Rows != null) && (dgMap.Rows.Count > 0))
                dgMap.Rows.Clear();
            if((dgMap.Columns != null) && (dgMap.Columns.Count > 0)) {
                dgMap.Columns.Clear();
            }
        }
        /// <summary>
        /// Empty means null, no Type, or the _emptyData instance by reference; another ViewInfo
        /// with the same name still counts as filled.
        /// </summary>
        private bool IsEmpty(ViewInfo view) {
            bool result = true;
            if((view != null) && (!string.IsNullOrEmpty(view.Type)) && (view != _emptyData)) {
                result = false;
            }
            return result;
        }

        #endregion

        #region Event Handlers

        private void dgMap_CurrentCellDirtyStateChanged(object sender, EventArgs e) {
            var dataGridView = sender as DataGridView;
            // Committing at once pushes the combo value into the cell while the dropdown is still
            // the active editor.
            if((dataGridView != null) && (dataGridView.SelectedCells.Count > 0)) {
                dgMap.EndEdit();
            }
        }

        private void dgMap_EditingControlShowing(object sender, DataGridViewEditingControlShowingEventArgs e) {
            ComboBox cmbo = e.Control as ComboBox;

            if(cmbo != null) {
                // The grid reuses its editing ComboBox, so the handler is removed before it is
                // added again, which keeps it attached only once.
                cmbo.SelectedIndexChanged -= comboBox_SelectedIndexChanged;
                cmbo.SelectedIndexChanged += comboBox_SelectedIndexChanged;
            }
        }

        private void comboBox_SelectedIndexChanged(object sender, EventArgs e) {
            if(!_isEditing) {
                ComboBox combo = (ComboBox)sender;
                if((combo != null) && (combo.SelectedItem != null)) {

                    if(combo.SelectedItem is ViewInfo) {
                        ViewInfo selectedViewInfo = combo.SelectedItem as ViewInfo;
                        // Runs only when the pick differs from the value recorded at edit start or
                        // at the last pick.
                        if(selectedViewInfo != null && _oldValue != selectedViewInfo) {
                            // Writing to the bound row can raise SelectedIndexChanged again; the
                            // flag makes that nested call return at once.
                            _isEditing = true;
                            try {
                                dgMap.CurrentCell.OwningRow.GetBoundRow()[dgMap.CurrentCell.OwningColumn.DataPropertyName] = selectedViewInfo;
                                List<DataGridViewRow> gridRowsToRemove = new List<DataGridViewRow>();
                                foreach(DataGridViewRow rowX in dgMap.Rows) {
                                    bool isEmptyRow = true;
                                    for(int i = 1; i < rowX.Cells.Count; i++) {
                                        var cell = rowX.Cells[i];
                                        // A view may sit in only one cell. Another cell holding
                                        // the same Add-action object, or a string equal to its
                                        // name that is known in _views, is reset to the
                                        // placeholder. Duplicate clones are separate objects and
                                        // are left alone.
                                        if(((cell.Value is ViewInfo) && (cell.Value == selectedViewInfo) && (selectedViewInfo.Action == ViewInfo.ViewInfoAction.Add)) ||
                                                ((cell.Value is string) && object.Equals(cell.Value, selectedViewInfo.DisplayName)) && (_views.ContainsKey((string)cell.Value))
                                            ) {
                                            if(cell != dgMap.CurrentCell) {
                                                cell.OwningRow.GetBoundRow()[cell.OwningColumn.DataPropertyName] = _emptyData;
                                            }
                                        }
                                        if(rowX.Cells[i].Value != null) {
                                            // A row stays only if some view cell holds a ViewInfo
                                            // with a Type or a string other than the placeholder's
                                            // name.
                                            if(((rowX.Cells[i].Value is ViewInfo) && (!string.IsNullOrEmpty(((ViewInfo)rowX.Cells[i].Value).Type))) ||
                                                ((rowX.Cells[i].Value is string) && !object.Equals(rowX.Cells[i].Value, _emptyData.DisplayName)))
                                                isEmptyRow = false;
                                        }
                                    }

                                    if(isEmptyRow) {
                                        gridRowsToRemove.Add(rowX);
                                    }
                                }

                                // The displaced view is kept by putting it on a new sheet row.
                                // Duplicate clones are simply dropped.
                                if(!IsEmpty(_oldValue) && _oldValue.Action != ViewInfo.ViewInfoAction.Duplicate) {
                                    var row = _data.NewRow();
                                    row[0] = Localization.GetString(nameof(SmartSheets.Classes.Strings.lbNewDrawing));
                                    // With grouping on, the view goes to the first column whose
                                    // template has the same ViewType; if none matches, every cell
                                    // is the placeholder.
                                    if(checkBoxGroupViewsByType != null && checkBoxGroupViewsByType.Checked) {
                                        bool firstSet = false;
                                        for(int i = 1; i < dgMap.Columns.Count; i++) {
                                            var t = _templatesViews.ElementAt(i - 1);
                                            if(!firstSet && t.ViewType == _oldValue.ViewType) {
                                                row[i] = _oldValue;
                                                firstSet = true;
                                            } else {
                                                row[i] = _emptyData;
                                            }

                                        }

                                    } else {
                                        row[1] = _oldValue;
                                        for(int i = 2; i < _data.Columns.Count; i++) {
                                            row[i] = _emptyData;
                                        }
                                    }
                                    _data.Rows.Add(row);
                                }

                                // Rows are removed after the scan so the grid collection is not
                                // changed while it is enumerated. Failures here are swallowed and
                                // the row stays.
                                foreach(DataGridViewRow dataGridViewRow in gridRowsToRemove) {
                                    if(!dataGridViewRow.IsNewRow) {
                                        try {
                                            _data.Rows.Remove(dataGridViewRow.GetBoundRow());
                                        } catch(Exception) { }
                                    }
                                }
                            } finally {
                                _isEditing = false;
                                _oldValue = selectedViewInfo;
                            }
                        }
                    }
                }
            }
        }

        private void dgMap_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e) {
            // Records the cell's current view, resolving a text value through _views, so the
            // selection handler can tell a real change and relocate the previous view.
            ViewInfo val = null;
            {
                _oldValue = null;
                if(dgMap.Rows[e.RowIndex].Cells[e.ColumnIndex].Value is ViewInfo) {
                    val = dgMap.Rows[e.RowIndex].Cells[e.ColumnIndex].Value as ViewInfo;
                } else {
                    if((dgMap.Rows[e.RowIndex].Cells[e.ColumnIndex].Value is string) && _views.ContainsKey((string)dgMap.Rows[e.RowIndex].Cells[e.ColumnIndex].Value)) {
                        val = _views[(string)dgMap.Rows[e.RowIndex].Cells[e.ColumnIndex].Value];
                    }
                }
                _oldValue = val;
            }
        }

        private void dgMap_DataBindingComplete(object sender, DataGridViewBindingCompleteEventArgs e) {

            // Restyles the template row and swaps its combo cells for read-only text cells so the
            // templates cannot be edited.
            DataGridViewRow row = dgMap.Rows[0];
            row.DefaultCellStyle.BackColor = Color.Khaki;
            for(int ii = 0; ii < dgMap.Columns.Count; ii++) {
                if(row.Cells[ii] is DataGridViewComboBoxCell) {
                    row.Cells[ii] = new DataGridViewTextBoxCell();
                    row.Cells[ii].ReadOnly = true;
                }
            }

            foreach(DataGridViewColumn dgvCol in dgMap.Columns) {
                DataGridViewComboBoxColumn dgvCbsCol = dgvCol as DataGridViewComboBoxColumn;
                if(dgvCbsCol != null) {
                    // The index advances only when nothing is removed, because removal shifts the
                    // next item into position i. This takes the templates out of every dropdown.
                    for(int i = 0; i < dgvCbsCol.Items.Count;) {
                        ViewInfo vInfo = dgvCbsCol.Items[i] as ViewInfo;
                        if(_templatesViews.Contains(vInfo)) {
                            dgvCbsCol.Items.Remove(vInfo);
                        } else {
                            i++;
                        }
                    }
                }
            }

            dgMap.Rows[0].Visible = false;
            ClearRows();


        }

        /// <summary>
        /// Remove empty rows
        /// </summary>
        private void ClearRows() {


            if(_oneRowMapping) {
                // One-row mode keeps only the hidden template row 0 and mapping row 1.
                for(int ii = (dgMap.Rows.Count - 1); ii > 1; ii--) {
                    dgMap.Rows.RemoveAt(ii);
                }
            } else {

                // remove empty rows
                List<DataGridViewRow> rowsForRemoving = new List<DataGridViewRow>();
                int countRows = dgMap.Rows.Count;
                int countColumns = dgMap.Columns.Count;
                // A cell counts as empty when its shown text is blank or equals this composed
                // placeholder text.
                string valueEmptyRow = " () : " + Localization.GetString(nameof(SmartSheets.Classes.Strings.lbEmptyPlus));
                // Rows 0 and 1 are never removed, so at least one mapping row stays.
                for(int i = 2; i < countRows; i++) {
                    bool isEmpty = true;
                    for(int j = 1; j < countColumns; j++) {
                        string valueCell = dgMap.Rows[i].Cells[j].FormattedValue.ToString();
                        if((valueCell != valueEmptyRow) && (valueCell != "")) {
                            isEmpty = false;
                            break;
                        }
                    }
                    if(isEmpty) {
                        rowsForRemoving.Add(dgMap.Rows[i]);
                    }
                }

                foreach(DataGridViewRow item in rowsForRemoving) {
                    dgMap.Rows.Remove(item);
                }
            }
        }

        /// <summary>
        /// Handling the event stops the DataGridView from showing its default error dialog for
        /// values it cannot format or parse.
        /// </summary>
        private void dgMap_DataError(object sender, DataGridViewDataErrorEventArgs e) {
            ;
        }

        public void buttonOK_Click(object sender, EventArgs e) {
            // The dialog closes with OK only if validation passes; otherwise it stays open after
            // the message.
            if(CheckViews()) {
                DialogResult = DialogResult.OK;
                this.Close();
            }
        }

        private bool CheckViews() {
            // Skips template row 0. A row fails when it has two or more 3D views that come from an
            // assembly; for example, two such views in one row show msg25 and keep the dialog
            // open.
            for(int i = 1; i < _data.Rows.Count; i++) {
                DataRow row = _data.Rows[i];
                bool sheetDoubleExist = false;
                for(int j = 1; j < _data.Columns.Count; j++) {
                    ViewInfo viewInfo = row[_data.Columns[j].ColumnName] as ViewInfo;
                    if((viewInfo != null) && (viewInfo.AssemblyInstance != null) && (viewInfo.ViewType == ViewType.ThreeD)) {
                        if(sheetDoubleExist) {
                            UtilitiesSS.ShowMessage(nameof(SmartSheets.Classes.Strings.msg25));
                            return false;
                        }
                        sheetDoubleExist = true;
                    }
                }
            }
            return true;
        }

        private void buttonCancel_Click(object sender, EventArgs e) {
            DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.Close();
        }

        private void miDeleteMaping_Click(object sender, EventArgs e) {
            try {
                // Distinct keeps the descending order, so each removal leaves the indexes of the
                // rows still to delete unchanged.
                IEnumerable<int> indexes = dgMap.SelectedCells.Cast<DataGridViewCell>()

                     // get cells in descending index order so that we
                     // can delete rows from the bottom up.
                     .OrderByDescending(c => c.OwningRow.Index)

                     // Get distinct row indices
                     .Select(c => c.OwningRow.Index)
                     .Distinct();

                foreach(int i in indexes) {
                    // Rows 0 and 1 are protected, matching ClearRows, so the template row and one
                    // mapping row remain. Any exception abandons the remaining deletions silently.
                    if(i > 1)
                        dgMap.Rows.RemoveAt(i);
                }
            } catch { }
        }

        #endregion

        private void FormViewMapping_Load(object sender, EventArgs e) {

            this.SetFormLocationByMouse();
        }

        protected override void Dispose(bool disposing) {
            // Releases designer components such as the context menu along with the form.
            if(disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the layout. The grid opens editors on entry and has no user add or delete rows,
        /// so rows change only through the handlers; the group checkbox starts hidden.
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            this.butoonPanel = new System.Windows.Forms.Panel();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.checkBoxGroupViewsByType = new System.Windows.Forms.CheckBox();
            this.tableLayoutPanel4 = new System.Windows.Forms.TableLayoutPanel();
            this.buttonOK = new System.Windows.Forms.Button();
            this.buttonCancel = new System.Windows.Forms.Button();
            this.dgMap = new System.Windows.Forms.DataGridView();
            this.cmMain = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.miDeleteMaping = new System.Windows.Forms.ToolStripMenuItem();
            this.butoonPanel.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.tableLayoutPanel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgMap)).BeginInit();
            this.cmMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // butoonPanel
            // 
            this.butoonPanel.Controls.Add(this.tableLayoutPanel1);
            this.butoonPanel.Controls.Add(this.tableLayoutPanel4);
            this.butoonPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.butoonPanel.Location = new System.Drawing.Point(0, 315);
            this.butoonPanel.Name = "butoonPanel";
            this.butoonPanel.Size = new System.Drawing.Size(622, 33);
            this.butoonPanel.TabIndex = 5;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.tableLayoutPanel1.AutoSize = true;
            this.tableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel1.Controls.Add(this.checkBoxGroupViewsByType, 0, 0);
            this.tableLayoutPanel1.Location = new System.Drawing.Point(12, 7);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(128, 23);
            this.tableLayoutPanel1.TabIndex = 7;
            // 
            // checkBoxGroupViewsByType
            // 
            this.checkBoxGroupViewsByType.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.checkBoxGroupViewsByType.AutoSize = true;
            this.checkBoxGroupViewsByType.Location = new System.Drawing.Point(3, 3);
            this.checkBoxGroupViewsByType.Name = "checkBoxGroupViewsByType";
            this.checkBoxGroupViewsByType.Size = new System.Drawing.Size(122, 17);
            this.checkBoxGroupViewsByType.TabIndex = 0;
            this.checkBoxGroupViewsByType.Text = "Group views by type";
            this.checkBoxGroupViewsByType.UseVisualStyleBackColor = true;
            this.checkBoxGroupViewsByType.Visible = false;
            this.checkBoxGroupViewsByType.CheckedChanged += new System.EventHandler(this.checkBoxGroupViewsByType_CheckedChanged);
            // 
            // tableLayoutPanel4
            // 
            this.tableLayoutPanel4.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.tableLayoutPanel4.AutoSize = true;
            this.tableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel4.ColumnCount = 3;
            this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel4.Controls.Add(this.buttonOK, 1, 0);
            this.tableLayoutPanel4.Controls.Add(this.buttonCancel, 2, 0);
            this.tableLayoutPanel4.Location = new System.Drawing.Point(438, 1);
            this.tableLayoutPanel4.Name = "tableLayoutPanel4";
            this.tableLayoutPanel4.RowCount = 1;
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel4.Size = new System.Drawing.Size(172, 29);
            this.tableLayoutPanel4.TabIndex = 7;
            // 
            // buttonOK
            // 
            this.buttonOK.AutoSize = true;
            this.buttonOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonOK.Location = new System.Drawing.Point(3, 3);
            this.buttonOK.MinimumSize = new System.Drawing.Size(80, 0);
            this.buttonOK.Name = "buttonOK";
            this.buttonOK.Size = new System.Drawing.Size(80, 23);
            this.buttonOK.TabIndex = 0;
            this.buttonOK.Text = "OK";
            this.buttonOK.UseVisualStyleBackColor = true;
            this.buttonOK.Click += new System.EventHandler(this.buttonOK_Click);
            // 
            // buttonCancel
            // 
            this.buttonCancel.AutoSize = true;
            this.buttonCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.buttonCancel.Location = new System.Drawing.Point(89, 3);
            this.buttonCancel.MinimumSize = new System.Drawing.Size(80, 0);
            this.buttonCancel.Name = "buttonCancel";
            this.buttonCancel.Size = new System.Drawing.Size(80, 23);
            this.buttonCancel.TabIndex = 0;
            this.buttonCancel.Text = "Cancel";
            this.buttonCancel.UseVisualStyleBackColor = true;
            this.buttonCancel.Click += new System.EventHandler(this.buttonCancel_Click);
            // 
            // dgMap
            // 
            this.dgMap.AllowUserToAddRows = false;
            this.dgMap.AllowUserToDeleteRows = false;
            this.dgMap.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dgMap.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgMap.BackgroundColor = System.Drawing.SystemColors.Control;
            this.dgMap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgMap.ContextMenuStrip = this.cmMain;
            this.dgMap.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
            this.dgMap.Location = new System.Drawing.Point(12, 12);
            this.dgMap.Name = "dgMap";
            this.dgMap.Size = new System.Drawing.Size(598, 303);
            this.dgMap.TabIndex = 6;
            this.dgMap.CellBeginEdit += new System.Windows.Forms.DataGridViewCellCancelEventHandler(this.dgMap_CellBeginEdit);
            this.dgMap.DataError += new System.Windows.Forms.DataGridViewDataErrorEventHandler(this.dgMap_DataError);
            this.dgMap.EditingControlShowing += new System.Windows.Forms.DataGridViewEditingControlShowingEventHandler(this.dgMap_EditingControlShowing);
            // 
            // cmMain
            // 
            this.cmMain.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.miDeleteMaping});
            this.cmMain.Name = "cmMain";
            this.cmMain.Size = new System.Drawing.Size(152, 26);
            // 
            // miDeleteMaping
            // 
            this.miDeleteMaping.Name = "miDeleteMaping";
            this.miDeleteMaping.Size = new System.Drawing.Size(151, 22);
            this.miDeleteMaping.Text = "Delete Maping";
            this.miDeleteMaping.Click += new System.EventHandler(this.miDeleteMaping_Click);
            // 
            // FormViewMapping
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(622, 348);
            this.Controls.Add(this.dgMap);
            this.Controls.Add(this.butoonPanel);
            this.Name = "FormViewMapping";
            this.ShowIcon = false;
            this.Text = "Multiple View Mapping";
            this.Load += new System.EventHandler(this.FormViewMapping_Load);
            this.butoonPanel.ResumeLayout(false);
            this.butoonPanel.PerformLayout();
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.tableLayoutPanel4.ResumeLayout(false);
            this.tableLayoutPanel4.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgMap)).EndInit();
            this.cmMain.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
