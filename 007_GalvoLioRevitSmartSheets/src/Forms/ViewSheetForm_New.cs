/*
 * Lets the user pair each configured view with a sheet and a template viewport type, then places
 * the views on their sheets. The constructor fills the two combo columns from the sheet list and
 * the config's viewport data source, adds one grid row per configured view and sets each row's
 * default picks. The OK handler turns each row into its own cloned generator config and checks
 * every config before any is placed. A warning leaves the dialog open; otherwise each config goes
 * to SheetManager.PlaceViews and the dialog closes with OK.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

using System.Data;
using System.Collections.Generic;

using Tallenex.Mui;
using GalvoLio.Utilities;
using GalvoLio.Revit.SmartSheets.Classes;
using GalvoLio.Revit.Extentions.Utilities;

namespace GalvoLio.Revit.SmartSheets.Forms {
    internal partial class ViewSheetForm_New : System.Windows.Forms.Form {
        private ViewManager m_viewService = new ViewManager();
        /// <summary>
        /// Keyed by the same string shown in the Sheet combo, which lets the OK handler turn a cell
        /// value back into a SheetInfo.
        /// </summary>
        private SortedDictionary<string, SheetInfo> m_sheets;
        private SheetGeneratorInfo _config;
        /// <summary>
        /// Keyed by view display name; the OK handler looks views up here with the text of each
        /// row's first cell.
        /// </summary>
        SortedDictionary<string, ViewInfo> _views;

        public ViewSheetForm_New(
            SheetGeneratorInfo config,
            SortedDictionary<string, ViewInfo> views,
            SortedDictionary<string, ViewInfo> viewsAll
        ) {
            _config = config;
            _views = views;
            _viewsAll = viewsAll;

            InitializeComponent();

            FormUtils.TextRendering.Set(this);
            Localization.SetControlsText(this);
            // Keeps the grid to its designer columns, whose names are used to address cells.
            mapGrid.AutoGenerateColumns = false;
            mapGrid.Columns[GlobalConstantsSS.ColumnName_SheetColumn].HeaderText = Localization.GetString("lbSheet");
            mapGrid.Columns[GlobalConstantsSS.ColumnName_ViewColumn].HeaderText = Localization.GetString("lbView");
            mapGrid.Columns[GlobalConstantsSS.ColumnName_ViewportColumn].HeaderText = Localization.GetString("lbTemplateViewport");

            m_sheets = SheetManager.GetSheets();

            // sheet combo list
            foreach (var item in m_sheets) {
                // The combo items are the dictionary keys, so a sheet cell's value is a key
                // string.
                SheetColumn.Items.Add(item.Key);
            }

            // viewport types combo list samples & datasource
            DataView dv = config.GetTemplateViewportsDatasource(viewsAll);
            // A viewport cell holds the Value column, and the OK handler maps it back to the row's
            // Element column.
            ViewportColumn.DataSource = dv;
            ViewportColumn.ValueMember = GlobalConstantsSS.ColumnName_Value;
            ViewportColumn.DisplayMember = GlobalConstantsSS.ColumnName_Display;

            // fill grid rows
            foreach (var item in _config.Views) {
                // Only the View cell is set here, and rows follow the order of _config.Views.
                mapGrid.Rows.Add(new object[] { item.DisplayName });
            }


            // init comboboxes in grid with values
            object sheetValue = SheetColumn.Items.Count > 0 ? SheetColumn.Items[0] : null;
            // Every row starts on the first sheet and the first viewport type; either stays null
            // when its list is empty.
            object viewportValue = dv.Count > 0 ? dv[0][GlobalConstantsSS.ColumnName_Value] : null;
            foreach (DataGridViewRow row in mapGrid.Rows) {
                // Errors from setting a combo cell are ignored, which leaves that cell at its
                // default.
                try {
                    row.Cells[GlobalConstantsSS.ColumnName_SheetColumn].Value = sheetValue;
                    row.Cells[GlobalConstantsSS.ColumnName_ViewportColumn].Value = viewportValue;
                }
                catch { }
            }

            // chec buttons
            cropCheck.Checked = config.Crop;
            // Both radio buttons sit in one group box, so checking one unchecks the other.
            rbCenterToCenter.Checked = config.CenterToCenter;
            rbOriginToOrigin.Checked = config.OriginToOrigin;
        }

        private SheetGeneratorInfo config;
        private SortedDictionary<string, ViewInfo> views;
        private SortedDictionary<string, ViewInfo> viewsAll;
        private SortedDictionary<string, ViewInfo> _viewsAll;

        private void cancelButton_Click(object sender, EventArgs e) {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void okButton_Click(object sender, EventArgs e) {
            string strMsg = null;


            // prepare generator configurations
            List<SheetGeneratorInfo> iList = [];
            foreach (DataGridViewRow row in mapGrid.Rows) {
                // if cancel or deleting
                if (row.Cells[1].Value == null && row.Cells[2].Value == null) {
                    // Clearing the list makes the duplicate check run on nothing and lets the
                    // warning return before any placement.
                    strMsg = Localization.GetString("msg23");
                    iList = null;
                    break;
                }


                // get sheet
                SheetInfo iSheet = null;
                // A linear search; iSheet stays null when no key matches the cell text.
                foreach (var item in m_sheets) {
                    if (item.Key == row.Cells[2].Value.ToString()) {
                        iSheet = item.Value;
                        break;
                    }
                }


                // generate sheet config
                SheetGeneratorInfo newSheetConfig = _config.CloneProperties();
                newSheetConfig.Sheets = [];
                newSheetConfig.Sheets.Add(iSheet);

                // get template viewport type
                newSheetConfig.TemplateViewports = [];
                // Looks up the row whose Value column equals the cell text and takes its Element
                // column.
                Element viewportElement = (((row.DataGridView.Columns[1] as DataGridViewComboBoxColumn).DataSource as DataView).Table.GetValueObject(GlobalConstantsSS.ColumnName_Value, row.Cells[1].Value.ToString(), GlobalConstantsSS.ColumnName_Element)) as Element;
                newSheetConfig.TemplateViewports.Add(viewportElement);

                // aplly view
                newSheetConfig.Views = [];
                newSheetConfig.Views.Add(_views[row.Cells[0].Value.ToString()]);


                // apply map
                newSheetConfig.ViewMap = SheetManager.GetViewsMap(newSheetConfig.Sheets, newSheetConfig.Views);

                // add generator to queue
                iList.Add(newSheetConfig);
            }


            // check if duplicated sheet with same template
            foreach (SheetGeneratorInfo sgi in iList ?? new List<SheetGeneratorInfo>()) {
                // Counts the configs that share this config's sheet and template. Example: rows
                // A/T1, A/T1 and B/T1 give a count of 2 for the first row, so msg22 is shown.
                if (iList
                        .Select(i => new {
                            item = i,
                            sheet = i.Sheets[0].Sheet.UniqueId
                        })
                        .Select(c => new {
                            cc = c,
                            template = c.item.TemplateViewports[0].UniqueId
                        })
                        .Where(c =>
                            c.cc.sheet==sgi.Sheets[0].Sheet.UniqueId &&
                            c.template == sgi.TemplateViewports[0].UniqueId
                        )
                        .Select(c => new {
                            sheet = c.cc.sheet,
                            template = c.template
                        })
                        .Count() > 1) {
                    strMsg = Localization.GetString("msg22");
                    break;
                }
            }



            // if error, prompr error & return
            if (!string.IsNullOrEmpty(strMsg)) {
                // Returning here keeps the dialog open so the user can change the grid.
                MessageBoxUtilities.ShowText(strMsg, MessageBoxIcon.Warning);
                return;
            }

            // place all views
            foreach(var item in iList) {
                SheetGeneratorInfo generatorInfo = item;
                // Each row is placed by its own call, with no legend, and the sheet is opened.
                SheetManager.PlaceViews(ref generatorInfo, _viewsAll, placeLegend: false, openSheet: true);
            }

            // dialog
            DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// Returns false for schedules, reports and sheets, and true for every other view type.
        /// </summary>
        private bool IsViewTypeValid(ViewType type) {
            if (
                type == ViewType.ColumnSchedule ||
                type == ViewType.Schedule ||
                type == ViewType.PresureLossReport ||
                type == ViewType.PanelSchedule ||
                type == ViewType.LoadsReport ||
                type == ViewType.DrawingSheet ||
                type == ViewType.CostReport
                )
                return false;

            return true;
        }

        /// <summary>
        /// Handling DataError, even with an empty body, stops the grid's default error dialog when
        /// a cell value is not in its combo list.
        /// </summary>
        private void mapGrid_DataError(object sender, DataGridViewDataErrorEventArgs e) {

        }

        private void ViewSheetForm_New_Load(object sender, EventArgs e) {
            Extentions.Common.Controls.MyGUI.SetFormLocationByMouse(this);
        }
    }
}
