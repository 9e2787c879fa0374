/*
 * Shows elements in a grid, one column per parameter, and writes cell edits back to the model.
 * FillData gets a DataTable from the controller and binds it. When binding completes, the
 * bookkeeping columns are hidden, each column is made read-only according to its ParameterInfo,
 * and each header is coloured. CellBeginEdit refuses an edit unless the row's element is editable
 * and has that parameter. CellValueChanged writes the value through SetValue and then reloads the
 * whole column from the model. _filling is set whenever the code puts values into cells itself, so
 * those changes are not written back. The menu items copy a value along a column and remove rows
 * from the grid.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions.Common.Interfaces;
using Tallenex.Mui;

namespace GalvoLio.Revit.Extentions.Common.Controls
{
    /// <summary>
    /// Lists elements with their parameters in a grid; an edited cell is written to the element's (or its type's)
    /// parameter.
    /// </summary>
    public class ElementBrowser : UserControl
    {
        public UIApplication uiApp;
        public BidBrowser bidBrowser;

        /// <summary>
        /// A change made while the document has no open transaction gets a transaction of its own.
        /// </summary>
        public bool TryToUseTransactionForChangeValue;

        /// <summary>
        /// Keyed by column name and replaced on every FillData. A column whose name is not a key is
        /// read-only, and edits to it are ignored.
        /// </summary>
        private Dictionary<string, ParameterInfo> _parameters = new Dictionary<string, ParameterInfo>();
        /// <summary>
        /// Stays null until the first FillData; while it is null, no header gets the grouping
        /// colour.
        /// </summary>
        private ElementInfoControler4SelectedParameters _controller;
        /// <summary>
        /// True while the code sets cell values itself; CellValueChanged ignores changes made
        /// during that time.
        /// </summary>
        private bool _filling;

        public ElementBrowser()
        {
            bidBrowser = new BidBrowser { Dock = DockStyle.Fill };
            Controls.Add(bidBrowser);
            Size = new Size(800, 450);
            DataGridView dataGridView = bidBrowser.dataGridView;
            dataGridView.DataBindingComplete += dataGridView_DataBindingComplete;
            dataGridView.CellBeginEdit += dataGridView_CellBeginEdit;
            dataGridView.CellValueChanged += dataGridView_CellValueChanged;
            dataGridView.DataError += dataGridView_DataError;
            bidBrowser.menuItemCopyValue.Click += menuItemCopyValue_Click;
            bidBrowser.menuItemDeleteRows.Click += menuItemDeleteRows_Click;
        }

        /// <summary>
        /// Shows the elements as the controller builds their table; a controller that is also an
        /// IBidBrowserDataProceeder adds its columns first.
        /// </summary>
        public void FillData(List<ElementInfoCS> elements, ElementInfoControler4SelectedParameters controller)
        {
            // Stored before binding, so the header colouring on DataBindingComplete uses this
            // controller's grouping parameters.
            _controller = controller;
            DataTable dataTable = controller.CreateDataTable(elements, out Dictionary<string, ParameterInfo> allParameters);
            (controller as IBidBrowserDataProceeder)?.PrepareBidBrowserData(dataTable, ref allParameters);
            _parameters = allParameters;
            // Guards against writing values back to the model while the new table is being bound.
            _filling = true;
            bidBrowser.dataGridView.DataSource = dataTable;
            _filling = false;
        }

        private void dataGridView_DataBindingComplete(object sender, DataGridViewBindingCompleteEventArgs e)
        {
            foreach (DataGridViewColumn column in bidBrowser.dataGridView.Columns)
            {
                // These two columns hold each row's ElementInfoCS and the set of parameter names
                // its element has; they are never shown or coloured.
                if (column.Name == ElementInfoControler4SelectedParameters.ColumnName_AGAElementHid || column.Name == ElementInfoControler4SelectedParameters.ColumnName_AGAElementHIDParameters)
                {
                    column.Visible = false;
                    continue;
                }
                _parameters.TryGetValue(column.Name, out ParameterInfo parameterInfo);
                // A column that has no entry in the map, such as one added to the table without a
                // ParameterInfo, stays read-only.
                column.ReadOnly = parameterInfo == null || parameterInfo.IsReadOnly;
                column.HeaderCell.Style.BackColor = _controller != null && _controller.GroupingParameters.Contains(column.Name) ? GlobalColorValues.GroupingParameter
                    : parameterInfo != null && parameterInfo.IsTypeParameter ? GlobalColorValues.TypeParameter : GlobalColorValues.InstanceParameter;
            }
        }

        private void dataGridView_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            DataGridViewRow row = bidBrowser.dataGridView.Rows[e.RowIndex];
            ElementInfoCS info = GetElementInfo(row);
            var hasParameters = row.Cells[ElementInfoControler4SelectedParameters.ColumnName_AGAElementHIDParameters].Value as HashSet<string>;
            // Checks each cell on top of the column's ReadOnly. For example, an element that lacks
            // the column's parameter shows an empty cell that cannot be edited, and a row whose
            // element is ReadOnly cannot be edited at all.
            if (info == null || info.ReadOnly || hasParameters == null || !hasParameters.Contains(bidBrowser.dataGridView.Columns[e.ColumnIndex].Name))
                e.Cancel = true;
        }

        private void dataGridView_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            // A negative row index means a header cell changed, which has no element behind it.
            if (_filling || e.RowIndex < 0)
                return;
            DataGridViewRow row = bidBrowser.dataGridView.Rows[e.RowIndex];
            string columnName = bidBrowser.dataGridView.Columns[e.ColumnIndex].Name;
            ElementInfoCS info = GetElementInfo(row);
            // The bookkeeping columns have no entry in _parameters, so changes to them end here.
            if (info == null || !_parameters.TryGetValue(columnName, out ParameterInfo parameterInfo))
                return;
            DataGridViewCell cell = row.Cells[e.ColumnIndex];
            try
            {
                // If SetValue fails (no such parameter, or the write is refused), the message
                // becomes the cell's error text instead of propagating; a successful write clears
                // any earlier error.
                SetValue(info.Element, parameterInfo, cell.Value);
                cell.ErrorText = "";
            }
            catch (Exception ex)
            {
                cell.ErrorText = ex.Message;
            }
            // Runs after both success and failure. A failed cell gets back the model's value, and
            // a changed type parameter shows in every row of that type.
            RefreshColumn(parameterInfo);
        }

        private void dataGridView_DataError(object sender, DataGridViewDataErrorEventArgs e)
        {
            // Conversion errors from the grid, such as text typed into a double column, appear on
            // the cell; setting ThrowException to false keeps the grid from raising them.
            bidBrowser.dataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = e.Exception.Message;
            e.ThrowException = false;
        }

        /// <summary>
        /// Writes the value to the parameter; without an open transaction, in one of its own when
        /// TryToUseTransactionForChangeValue is set.
        /// </summary>
        private void SetValue(Element element, ParameterInfo parameterInfo, object value)
        {
            // Throws when the element, or its type for a type parameter, no longer has this
            // parameter; CellValueChanged catches it.
            Parameter parameter = ElementInfoControler4SelectedParameters.GetParameter(element, parameterInfo)
                ?? throw new InvalidOperationException(Localization.GetString("messageElementHasNoParameter", "The element has no such parameter."));
            Document document = element.Document;
            // If a transaction is already open, or own transactions are not wanted, the value goes
            // straight to the parameter.
            if (document.IsModifiable || !TryToUseTransactionForChangeValue)
            {
                ParameterUtilsAc.SetParameterValue(parameter, value);
                return;
            }
            // If SetParameterValue throws, the transaction is disposed without Commit, which rolls
            // it back, and the exception reaches CellValueChanged.
            using (var transaction = new Transaction(document, Localization.GetString("transactionChangeValue", "Change value")))
            {
                transaction.Start();
                ParameterUtilsAc.SetParameterValue(parameter, value);
                transaction.Commit();
            }
        }

        /// <summary>
        /// Shows the column's values as the model holds them: a refused change goes back, a type's change shows in
        /// every row of the type.
        /// </summary>
        private void RefreshColumn(ParameterInfo parameterInfo)
        {
            // Stops these writes from re-entering CellValueChanged and being written to the model
            // again; the finally block clears the flag even if reading fails.
            _filling = true;
            try
            {
                foreach (DataGridViewRow row in bidBrowser.dataGridView.Rows)
                {
                    ElementInfoCS info = GetElementInfo(row);
                    // A row whose element lacks the parameter keeps its cell as it is.
                    Parameter parameter = info == null ? null : ElementInfoControler4SelectedParameters.GetParameter(info.Element, parameterInfo);
                    if (parameter != null)
                        row.Cells[parameterInfo.Name].Value = ElementInfoControler4SelectedParameters.GetValue(parameter);
                }
            }
            finally
            {
                _filling = false;
            }
        }

        private void menuItemCopyValue_Click(object sender, EventArgs e)
        {
            DataGridViewCell current = bidBrowser.dataGridView.CurrentCell;
            if (current == null)
                return;
            foreach (DataGridViewCell cell in bidBrowser.dataGridView.SelectedCells)
            {
                // Copies the current cell's value to the other selected cells in the same column
                // that are not read-only. Each assignment raises CellValueChanged, so each element
                // is written in turn. For example, with current "A" in Mark and two more Mark
                // cells selected, both get "A"; cells in other columns are left alone.
                if (cell.ColumnIndex == current.ColumnIndex && cell != current && !cell.ReadOnly)
                    cell.Value = current.Value;
            }
        }

        private void menuItemDeleteRows_Click(object sender, EventArgs e)
        {
            // ToList takes a snapshot first, because removing rows changes the selection being
            // enumerated. Rows leave only the grid and its bound table; nothing in the model is
            // deleted.
            foreach (DataGridViewRow row in GetSelectedRows().ToList())
                bidBrowser.dataGridView.Rows.Remove(row);
        }

        private static ElementInfoCS GetElementInfo(DataGridViewRow row)
        {
            // Returns null when the hidden cell holds no ElementInfoCS.
            return row.Cells[ElementInfoControler4SelectedParameters.ColumnName_AGAElementHid].Value as ElementInfoCS;
        }

        public IEnumerable<DataGridViewRow> GetSelectedRows()
        {
            // Each selected row appears once, in grid order, however the cells were selected.
            return bidBrowser.dataGridView.SelectedCells.Cast<DataGridViewCell>().Select(x => x.OwningRow).Distinct().OrderBy(x => x.Index);
        }

        public IList<DataGridViewColumn> GetSelectedColumns()
        {
            // Ordered by DisplayIndex, which is the on-screen column order rather than the table's
            // order.
            return bidBrowser.dataGridView.SelectedCells.Cast<DataGridViewCell>().Select(x => x.OwningColumn).Distinct().OrderBy(x => x.DisplayIndex).ToList();
        }

        public List<ElementInfoCS> GetSelectedElementInfoCSList()
        {
            // Rows that carry no element are skipped.
            return GetSelectedRows().Select(GetElementInfo).Where(x => x != null).ToList();
        }

        public ICollection<ElementInfoCS> GetSelectedElementInfoCSs()
        {
            return GetSelectedElementInfoCSList();
        }
    }

    /// <summary>
    /// The element browser of MODIFY2_TEST.
    /// </summary>
    public class ElementBrowserModify2 : ElementBrowser
    {
        public FormMultiConfigurationController FormMultiConfigurationController = new FormMultiConfigurationController();
    }

    /// <summary>
    /// The configuration controls of ElementBrowserModify2, which its hosts hide.
    /// </summary>
    public class FormMultiConfigurationController
    {
        public CheckBox _checkBoxUpdateParametersByFormulas = new CheckBox();
        public TableLayoutPanel _tableLayoutPanelConfigurationControls = new TableLayoutPanel();
    }
}
