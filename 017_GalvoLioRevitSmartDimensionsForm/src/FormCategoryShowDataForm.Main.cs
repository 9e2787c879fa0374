/*
 * Shows a grid of categories with per-category dimensioning flags, and keeps named presets of
 * those flags through DataSetSerializationInfo. Each preset is one DataTable in the persisted
 * DataSet. Its Kilnoti flag is stored as text in the table's DisplayExpression. Its
 * one-dimension-line flag and discipline filter sit in two lists, matched to the table by its
 * position in the Tables collection. Switching, saving and deleting presets each reload the grid
 * from the persisted set and then re-run category hiding and the dimensioning table processing.
 * Window position and size are static, so the next instance of the form reopens where the last one
 * closed.
 */
namespace GalvoLio.Revit.SmartDimensions.Forms
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Data;
    using System.Linq;
    using System.Windows.Forms;
    using Autodesk.Revit.DB;
    using Autodesk.Revit.UI;
    using Tallenex.Mui;

    public partial class FormCategoryShowDataForm : Form
    {
        /// <summary>
        /// Written in FormClosing and read by SetPosition; a zero X is taken to mean no position
        /// has been saved yet.
        /// </summary>
        private static int locationX;
        private static int locationY;
        private static int formHeight;
        private static int formWidth;

        /// <summary>
        /// Category ids tested by IsCategoryOnlyCenterLine; the enum values are cast to int so they
        /// compare with the grid's integer CategoryID column.
        /// </summary>
        private static readonly int[] onlyCenterLineCategories =
        {
            (int)BuiltInCategory.OST_Grids, (int)BuiltInCategory.OST_StructuralFraming, (int)BuiltInCategory.OST_DuctCurves,
            (int)BuiltInCategory.OST_PipeCurves,
        };

        private static readonly int[] noCenterLineCategories = { (int)BuiltInCategory.OST_Furniture, (int)BuiltInCategory.OST_Casework };

        private IContainer components = null;
        private TableLayoutPanel TableLayoutPanel1;
        private TableLayoutPanel tableLayoutPanel2;
        private TableLayoutPanel tableLayoutPanel3;
        private TableLayoutPanel tableLayoutPanel4;
        private Button buttonClose;
        private Button buttonInsertDimension;
        private Button buttonDefault;
        private Button buttonRename;
        private Button buttonSaveAs;
        private Button buttonSave;
        private Button buttonDelete;
        private Button button1;
        private Button button2;
        private CheckBox checkBoxOneDimensionLine;
        private CheckBox checkBoxKilnoti;
        private CheckBox checkBoxArchitectural;
        private CheckBox checkBoxMechanical;
        private CheckBox checkBoxStructural;
        private DataGridView dgData;
        private ComboBox dimensionPresetComboBox;
        private GroupBox groupBoxConfiguration;
        private GroupBox groupBoxShowCategories;

        private readonly string caption;
        /// <summary>
        /// True while the cell rules run, so that value changes they make themselves do not start
        /// the rules again.
        /// </summary>
        private bool applyingCellRules;
        /// <summary>
        /// Kept pointing at the same view as the grid's DataSource whenever a preset is loaded.
        /// </summary>
        private DataView dataTView;
        private List<long> architecturalCategories = new List<long>();
        private List<long> mechanicalCategories = new List<long>();
        private List<long> structuralCategories = new List<long>();
        private List<long> commonCategories = new List<long>();
        private UIApplication _uiApp;

        public DataSetSerializationInfo dataSSIAuto;
        public string ExitCode;
        public bool joinGridDimensions;
        public bool multipleWallSelectMode;

        public FormCategoryShowDataForm(DataView dataView, string caption, DataGridViewSelectionMode selectionMode,
            bool[] columnsVisibilityMatrix, int[] columnsWidthsMatrix, string[] columnsHeaderTextsMatrix)
        {
            InitializeComponent();
            if (!DesignMode)
            {
                Localization.SetControlsText(this);
            }

            // Mono raises CellValueChanged again for every value the cell rules set: the rules apply to the change
            // that started them, not to their own changes.
            dgData.CellValueChanged -= dgData_CellValueChanged;
            dgData.CellValueChanged += (sender, e) =>
            {
                if (applyingCellRules)
                {
                    return;
                }
                applyingCellRules = true;
                try
                {
                    dgData_CellValueChanged(sender, e);
                }
                finally
                {
                    applyingCellRules = false;
                }
            };

            this.caption = caption;
            Text = caption;
            dgData.DataSource = dataView;
            dgData.SelectionMode = selectionMode;
            dataTView = dataView;

            // Each array applies to the columns by index and stops at whichever is shorter, the
            // array or the column list; a null array leaves that property unchanged. A two-element
            // width array, for example, sets only columns 0 and 1.
            for (int i = 0; columnsVisibilityMatrix != null && i < columnsVisibilityMatrix.Length && i < dgData.Columns.Count; ++i)
                dgData.Columns[i].Visible = columnsVisibilityMatrix[i];
            for (int i = 0; columnsWidthsMatrix != null && i < columnsWidthsMatrix.Length && i < dgData.Columns.Count; ++i)
                dgData.Columns[i].Width = columnsWidthsMatrix[i];
            for (int i = 0; columnsHeaderTextsMatrix != null && i < columnsHeaderTextsMatrix.Length && i < dgData.Columns.Count; ++i)
                dgData.Columns[i].HeaderText = columnsHeaderTextsMatrix[i];
        }

        public void setCommandData(UIApplication uiApp)
        {
            _uiApp = uiApp;
        }

        private bool IsCategoryOnlyCenterLine(int categoryId)
        {
            return onlyCenterLineCategories.Contains(categoryId);
        }

        private bool IsCategoryNoCenterLine(int categoryId)
        {
            return noCenterLineCategories.Contains(categoryId);
        }

        private void SetStatistics()
        {
            // With 3 rows selected out of 40, for example, the title becomes the caption followed
            // by " (3/40)".
            Text = caption + " (" + dgData.SelectedRows.Count + "/" + dgData.Rows.Count + ")";
        }

        private void SetPosition()
        {
            if (locationX != 0)
            {
                Location = new System.Drawing.Point(locationX, locationY);
                Size = new System.Drawing.Size(formWidth, formHeight);
            }
        }

        /// <summary>
        /// The first preset, "Default", from the categories the form shows: doors and windows dimensioned by their
        /// sides, the categories of every discipline shown.
        /// </summary>
        private void InitalizeDefaultConfiguration()
        {
            checkBoxArchitectural.Checked = true;
            checkBoxStructural.Checked = true;
            checkBoxMechanical.Checked = true;
            // Works on a copy, so the defaults go into a new table and the table behind the
            // current grid is left untouched.
            DataTable table = ((DataView)dgData.DataSource).Table.Copy();
            foreach (DataRow row in table.Rows)
            {
                int categoryId = (int)row["CategoryID"];
                bool auto = categoryId == (int)BuiltInCategory.OST_Doors || categoryId == (int)BuiltInCategory.OST_Windows;
                // Columns 2 and 4 become true only for doors and windows; columns 3 and 5 are
                // cleared for every row.
                row[2] = auto;
                row[3] = false;
                row[4] = auto;
                row[5] = false;
            }

            table.TableName = "Default";
            // The Kilnoti flag travels with the table as "True" or "False";
            // dimensionPresetComboBox_SelectedIndexChanged reads it back with bool.TryParse.
            table.DisplayExpression = checkBoxKilnoti.Checked.ToString();
            // Accepting the changes first means the persisted copy carries no pending row states.
            table.AcceptChanges();
            DataSet ds = new DataSet();
            ds.Tables.Add(table);
            DataSetSerializationInfo info = new DataSetSerializationInfo(ds, table.TableName);
            info.Kilnoti = checkBoxKilnoti.Checked;
            info.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
            info.filteringCategories.Add(GetCategoriesFilter());
            info.Persist();

            dgData.DataSource = table.DefaultView;
            dataTView = table.DefaultView;
            // After a rebuild the combo box lists only this single preset.
            dimensionPresetComboBox.DataSource = new List<string> { table.TableName };
            dimensionPresetComboBox.SelectedItem = table.TableName;
        }

        private void dgData_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            // The category's id and name are not to be edited.
            if (e.ColumnIndex < 2)
            {
                // Columns 0 and 1 hold the category id and name, so editing is cancelled for any
                // cell left of column 2.
                e.Cancel = true;
            }
        }

        private void dgData_CellMouseDown(object sender, DataGridViewCellMouseEventArgs e)
        {
        }

        private void dgData_CurrentCellChanged(object sender, EventArgs e)
        {
        }

        private void dgData_CurrentCellDirtyStateChanged(object sender, EventArgs e)
        {
            // Ending the edit on every dirty state commits a check box click at once, so
            // CellValueChanged fires at the click instead of when the cell loses focus.
            dgData.EndEdit();
        }

        private void dimensionPresetComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            string name = dimensionPresetComboBox.SelectedItem as string;
            DataSetSerializationInfo info = DataSetSerializationInfo.GetPersited();
            // Does nothing if nothing is persisted, the name is empty or unknown, or the grid has
            // no source yet.
            if (info == null || string.IsNullOrEmpty(name) || !info.Ds.Tables.Contains(name) || dgData.DataSource == null)
            {
                return;
            }

            DataTable table = info.Ds.Tables[name];
            // The table's position in the set is the index into the parallel oneDimensionLine and
            // filteringCategories lists.
            int index = info.Ds.Tables.IndexOf(table);
            dgData.DataSource = table.DefaultView;
            dataTView = table.DefaultView;
            // A missing or unparsable DisplayExpression leaves Kilnoti unchecked.
            checkBoxKilnoti.Checked = bool.TryParse(table.DisplayExpression, out bool kilnoti) && kilnoti;
            // When a list is shorter than the index, the matching check boxes keep whatever state
            // they had before.
            if (index < info.oneDimensionLine.Count)
            {
                checkBoxOneDimensionLine.Checked = info.oneDimensionLine[index];
            }
            if (index < info.filteringCategories.Count)
            {
                checkBoxArchitectural.Checked = info.filteringCategories[index].architectural;
                checkBoxMechanical.Checked = info.filteringCategories[index].mechanical;
                checkBoxStructural.Checked = info.filteringCategories[index].structural;
            }

            ProccesCategoryHiding();
            ProcessDimensioningSettingTable();
        }

        private void buttonSave_Click(object sender, EventArgs e)
        {
            string name = dimensionPresetComboBox.SelectedItem as string;
            DataSetSerializationInfo info = DataSetSerializationInfo.GetPersited();
            if (info == null || string.IsNullOrEmpty(name))
            {
                return;
            }

            // Saves a copy of the grid's current table under the selected name, replacing any
            // table already stored under that name.
            DataTable data = ((DataView)dgData.DataSource).Table.Copy();
            data.TableName = name;
            data.DisplayExpression = checkBoxKilnoti.Checked.ToString();
            data.AcceptChanges();
            if (info.Ds.Tables.Contains(name))
            {
                info.RemoveAtIndex(info.Ds.Tables.IndexOf(name), info.Ds.Tables[name]);
            }

            // The new table goes to the end of the Tables collection and its flags go to the end
            // of both lists, so all three are appended together.
            info.Ds.Tables.Add(data);
            info.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
            info.filteringCategories.Add(GetCategoriesFilter());
            info.Kilnoti = checkBoxKilnoti.Checked;
            info.Persist();
        }

        private void buttonDelete_Click(object sender, EventArgs e)
        {
            string name = dimensionPresetComboBox.SelectedItem as string;
            DataSetSerializationInfo info = DataSetSerializationInfo.GetPersited();
            if (info == null || string.IsNullOrEmpty(name) || !info.Ds.Tables.Contains(name))
            {
                return;
            }

            info.RemoveAtIndex(info.Ds.Tables.IndexOf(name), info.Ds.Tables[name]);
            // When the last preset has been deleted, the Default preset is rebuilt and Rename and
            // Delete are disabled until another preset exists.
            if (info.Ds.Tables.Count == 0)
            {
                InitalizeDefaultConfiguration();
                ProccesCategoryHiding();
                ProcessDimensioningSettingTable();
                buttonRename.Enabled = false;
                buttonDelete.Enabled = false;
                return;
            }

            if (info.DefaultTableName == name)
            {
                // A deleted default is replaced by the alphabetically first remaining name; with
                // "B" and "A" left, "A" becomes the default.
                info.DefaultTableName = info.Ds.Tables.Cast<DataTable>().Select(t => t.TableName).OrderBy(x => x).First();
            }

            info.Persist();
            // Reloads the grid and the list of names, selecting the current default table.
            RefreshConfigurationComboBox(info.DefaultTableName);
            ProccesCategoryHiding();
            ProcessDimensioningSettingTable();
        }

        private void FormCategoryShowData_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Runs before the position is stored, so the configuration step happens on every
            // close.
            SetDefaultConifguration();

            // Stored in static fields, so SetPosition in the next instance of the form restores
            // this position and size.
            locationX = Location.X;
            locationY = Location.Y;
            formHeight = Height;
            formWidth = Width;
        }
    }
}
