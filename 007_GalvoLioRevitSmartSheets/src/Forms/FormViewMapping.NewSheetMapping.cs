/*
 * Builds the mapping grid for new sheets. Column 0 holds the sheet label, and there is one combo
 * column per template view. InitMappingColumns creates the grid and data columns and registers
 * views in _views. An InitForm method then places each view with SetMappingCell, which grows the
 * row list as needed. ShowMapping binds the table last.
 */
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using GalvoLio.Revit.SmartSheets.Classes;
using Tallenex.Mui;

namespace GalvoLio.Revit.SmartSheets.Forms {
    internal partial class FormViewMapping {

        /// <summary>
        /// The mapping for new sheets: one column a template view, one row a new sheet, the views in turn.
        /// </summary>
        private void InitFormNew(IEnumerable<ViewInfo> templateViews, SheetGeneratorInfo config) {
            InitMappingColumns(templateViews, config);
            int countTemplates = templateViews.Count();
            for(int i = 0; i < config.Views.Count; i++) {
                // Fills row by row. With 2 templates and 5 views, i=0..4 gives (0,1), (0,2),
                // (1,1), (1,2), (2,1), so row 2 column 2 stays empty.
                SetMappingCell(i / countTemplates, i % countTemplates + 1, config.Views[i]);
            }
            ShowMapping();
        }

        /// <summary>
        /// As InitFormNew, each view under the first template view of its view type; views of no template's type go
        /// under the first template view.
        /// </summary>
        private void InitFormWithGrouped(IEnumerable<ViewInfo> templateViews, SheetGeneratorInfo config) {
            InitMappingColumns(templateViews, config);
            List<ViewInfo> templates = templateViews.ToList();
            // Sized one larger so the index equals the grid column number; index 0, the sheet name
            // column, is never used.
            var rowsInColumn = new int[templates.Count + 1];
            foreach(ViewInfo view in config.Views) {
                // FindIndex returns -1 when no template matches, so column becomes 0. Example:
                // templates [FloorPlan, Section] and views Section, FloorPlan, Section fill (0,2),
                // (0,1), (1,2).
                int column = templates.FindIndex(t => t.ViewType == view.ViewType) + 1;
                if(column == 0) {
                    column = 1;
                }
                SetMappingCell(rowsInColumn[column]++, column, view);
            }
            ShowMapping();
        }

        private void InitMappingColumns(IEnumerable<ViewInfo> templateViews, SheetGeneratorInfo config) {
            ClearData();
            checkBoxGroupViewsByType.Visible = true;

            _data.Columns.Add(GlobalConstantsSS.ColumnName_SheetName, typeof(string));
            // Only the columns added here are shown, each bound to a data column through
            // DataPropertyName.
            dgMap.AutoGenerateColumns = false;
            dgMap.Columns.Add(GlobalConstantsSS.ColumnName_SheetName, Localization.GetString(nameof(SmartSheets.Classes.Strings.lbSheetName)));
            dgMap.Columns[0].DataPropertyName = GlobalConstantsSS.ColumnName_SheetName;
            dgMap.Columns[0].DefaultCellStyle.BackColor = SystemColors.ControlLight;

            // Numbering starts at 1 so that a view column's name suffix matches its index in both
            // the grid and _data.
            int i = 1;
            foreach(ViewInfo template in templateViews) {
                var dgvCbc = new DataGridViewComboBoxColumn();
                dgvCbc.DisplayMember = GlobalConstantsSS.ColumnName_DisplayName;
                dgvCbc.Items.Add(_emptyData);
                // A clone carries the Duplicate action, so its DisplayName gets the prefix and the
                // template itself stays Add; templates tied to an assembly get no duplicate item.
                if(template.AssemblyInstance == null) {
                    var clone = template.Clone();
                    clone.Action = ViewInfo.ViewInfoAction.Duplicate;
                    dgvCbc.Items.Add(clone);
                }
                dgvCbc.Items.Add(template);
                // Every column offers all the configured views, whatever their type.
                foreach(ViewInfo view in config.Views) {
                    dgvCbc.Items.Add(view);
                }
                dgvCbc.Sorted = true;
                // A cleared cell writes _emptyData back to the table instead of null.
                dgvCbc.DefaultCellStyle.DataSourceNullValue = _emptyData;
                dgvCbc.Name = GlobalConstantsSS.ColumnName_View + i.ToString();
                dgvCbc.HeaderText = template.DisplayName;
                dgvCbc.DataPropertyName = GlobalConstantsSS.ColumnName_View + i.ToString();
                dgMap.Columns.Add(dgvCbc);
                _data.Columns.Add(new DataColumn(GlobalConstantsSS.ColumnName_View + i.ToString(), typeof(ViewInfo)));
                // _views is keyed by DisplayName, so of two views with the same display text only
                // the first is kept.
                if(!_views.ContainsKey(template.DisplayName)) {
                    _views.Add(template.DisplayName, template);
                }
                i++;
            }
            foreach(ViewInfo view in config.Views) {
                if(!_views.ContainsKey(view.DisplayName)) {
                    _views.Add(view.DisplayName, view);
                }
            }
        }

        /// <summary>
        /// Puts the view in the cell, adding new sheet rows (all cells empty) down to the row.
        /// </summary>
        private void SetMappingCell(int rowNo, int columnNo, ViewInfo view) {
            // Each new row gets the default sheet label and _emptyData in every view column, so no
            // cell is left DBNull before the view is written.
            while(_data.Rows.Count <= rowNo) {
                DataRow row = _data.Rows.Add();
                row[0] = Localization.GetString(nameof(SmartSheets.Classes.Strings.lbNewDrawing));
                for(int i = 1; i < _data.Columns.Count; i++) {
                    row[i] = _emptyData;
                }
            }
            _data.Rows[rowNo][columnNo] = view;
        }

        private void ShowMapping() {
            // Bound only after all rows exist; column 0 is made read-only after binding.
            dgMap.DataSource = _data;
            dgMap.Columns[0].ReadOnly = true;
            dgMap.Columns[0].AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells;
        }
    }
}
