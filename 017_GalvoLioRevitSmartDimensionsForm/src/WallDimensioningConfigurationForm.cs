/*
 * Shows a dialog for editing named wall-dimensioning presets that are kept in one XML settings
 * file, and hands the chosen preset back to its caller. Each preset is a DataTable with a label
 * column and five boolean chain columns. Row 0 switches a chain on, and rows 1 to 5 choose walls,
 * wall ends, intersecting walls, openings and grids. Three more values per preset are kept in the
 * table's DisplayExpression, Prefix and Namespace strings. The other options sit in lists beside
 * the DataSet: filteringCategories and unitTypes are matched to tables by position, and the rest
 * are matched by name, so every add, remove or move must keep the positional lists in table order.
 * Most handlers read the file, change it, write it back, and then rebind the grid and the preset
 * combo box; closing the form by any route first tries to save the shown table as the default
 * preset.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlTypes;
using System.Linq;
using System.Windows.Forms;
using GalvoLio.Common.UI;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Geometry;
using GalvoLio.Licensing;
using GalvoLio.LoggingUtility;
using GalvoLio.Revit.Extentions;
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.Extentions.Elements;
using GalvoLio.Revit.SmartDimensions.Core;
using GalvoLio.Revit.SmartDimensions.DimensionLineSettings;
using GalvoLio.Revit.UnitUtilities;
using GalvoLio.Utilities;
using GalvoLio.Utilities.AppDomainUtils;
using GalvoLio.Utilities.WebUtils;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;

namespace GalvoLio.Revit.SmartDimensions.Forms
{

    public partial class WallDimensioningConfigurationForm : Form, Revit.Extentions.Utilities.IF1Help
    {
        /// <summary>
        /// View last bound as the preset being edited. The constructor, Load, Save As, Delete and
        /// Rename assign it, but choosing another preset in the combo box does not.
        /// </summary>
        DataView dataTView;
        /// <summary>
        /// Window position and size are static, so they outlive a closed instance. FormClosing
        /// stores them, and SetPosition applies them to the next form opened in the same process.
        /// </summary>
        private static int locationX;
        private static int locationY;
        private static int formHeight;
        private static int formWidth;
        /// <summary>
        /// Offset value given to every built-in preset, and to each preset of an older file that
        /// Load finds without dimension offsets. It goes into the same list that
        /// GetDimensionOffsetAsString fills and that GetValueAsUnitDimOffset reads back through
        /// Document_Length_DUT_FromApi.
        /// </summary>
        const double defaultDimensionOffsetInFeets = 3.2808398950099997;
        /// <summary>
        /// Result for the caller after Insert Dimension. It holds the settings read from the file,
        /// cut down to the chosen preset when the file contains it. Only buttonOK_Click sets it, so
        /// it stays null when the form is left any other way.
        /// </summary>
        public DataSetSerializationInfo dataSSIAuto;
        /// <summary>
        /// Set to "autoSelect" only by Insert Dimension; on every other way out it stays null,
        /// which lets a caller tell the two apart.
        /// </summary>
        public String ExitCode;
        /// <summary>
        /// Revit application whose active document supplies the length units. Load and every unit
        /// conversion use it, so it must be assigned before the form is shown. Without it the
        /// getters fall back to their defaults, and creating the built-in presets throws when it
        /// reads the unit type.
        /// </summary>
        public UIApplication uiApp;

        public WallDimensioningConfigurationForm()
        {
            InitializeComponent();


            // Control texts are replaced by localized strings at run time only. In the designer,
            // the texts set in InitializeComponent stay as they are.
            if (!DesignMode)
            {
                Tallenex.Mui.Localization.SetControlsText(this);
            }
        }

        /// <summary>
        /// Binds a view supplied by the caller and applies per-column settings by index: entry i of
        /// each matrix goes to grid column i. Load replaces the data source whenever the settings
        /// file can be read, so this view is shown only until then.
        /// </summary>
        public WallDimensioningConfigurationForm(DataView dataView, string capture, DataGridViewSelectionMode selectionMode,
            bool[] columnsVisibilityMatrix, int[] columnsWidthsMatrix, string[] columnsHeaderTextsMatrix, bool[] columnsReadOnlyMatrix)
            : this()
        {
            this.Text = capture;
            dgData.DataSource = dataView;
            dgData.SelectionMode = selectionMode;
            dataTView = dataView;
            try
            {
                // A matrix longer than the column list stops at the first missing column with an
                // exception that is swallowed, and the entries before it stay applied. The
                // read-only loop below follows the same rule.
                if (columnsVisibilityMatrix != null)
                    for (int i = 0; i < columnsVisibilityMatrix.Length; ++i)
                        dgData.Columns[i].Visible = columnsVisibilityMatrix[i];
            }
            catch (Exception)
            {
            }

            try
            {
                if (columnsReadOnlyMatrix != null)
                    for (int i = 0; i < columnsReadOnlyMatrix.Length; ++i)
                        dgData.Columns[i].ReadOnly = columnsReadOnlyMatrix[i];
            }
            catch (Exception)
            {
            }


            try
            {
                if (columnsWidthsMatrix != null)
                    for (int i = 0; i < columnsWidthsMatrix.Length; ++i)
                        dgData.Columns[i].Width = columnsWidthsMatrix[i];
            }
            catch (Exception)
            {
                // in case if number of specified column widths is greater then the number of existing columns then exception is thrown, just ignore it
            }

            try
            {
                if (columnsHeaderTextsMatrix != null)
                    for (int i = 0; i < columnsHeaderTextsMatrix.Length; ++i)
                        dgData.Columns[i].HeaderText = columnsHeaderTextsMatrix[i];
            }
            catch (Exception)
            {
                // in case if number of specified column header texts is greater then the number of existing columns then exception is thrown, just ignore it
            }
        }

        /// <summary>
        /// Insert Dimension packs the shown grid table and the current field values into
        /// dataSSIAuto, sets ExitCode and closes with OK. Nothing is written to the file here, but
        /// closing still runs FormClosing, which saves the shown table as the default preset.
        /// </summary>
        private void buttonOK_Click(object sender, EventArgs e)
        {
            // A copy named after the selected preset. AcceptChanges marks all its rows unchanged
            // before it is stored anywhere.
            DataTable s = ((DataView)dgData.DataSource).Table.Copy();
            s.TableName = (string)dimensionPresetComboBox.SelectedItem;
            s.AcceptChanges();

            // Always read from disk rather than from memory, so the result reflects the last saved
            // state plus the fields currently on screen.
            DataSetSerializationInfo dataSSI = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (dataSSI != null)
            {
                // When the file has this preset, the returned DataSet is cut down to this one
                // table, while the name-keyed lists keep entries for every preset. When the file
                // lacks the preset, dataSSI is handed back unchanged with all its presets.
                if (dataSSI.Ds.Tables.Contains(s.TableName))
                {
                    // CopyPartOfConfiguration runs before the copy, so the table that goes out
                    // carries the current measuring height, join flag and selecting offset in its
                    // string properties.
                    DataSet dataSet = new DataSet();
                    CopyPartOfConfiguration(s);
                    DataTable dataTable = s.Copy();
                    dataSet.Tables.Add(dataTable);
                    dataSSI.Ds = dataSet;

                    //update other things:
                    UpdateOtherPartOfConfiguration(s.TableName, dataSSI);


                    // The returned object names this preset as its default, so a caller reading
                    // DefaultTableName gets the single table left in Ds.
                    dataSSI.DefaultTableName = s.TableName;
                }
            }
            else
            {
                // With no settings file, a new object is built around the single table, with one
                // entry per list taken from the current fields.
                DataSet dataSet = new DataSet();
                CopyPartOfConfiguration(s);
                dataSet.Tables.Add(s);
                dataSSI = new DataSetSerializationInfo(dataSet, s.TableName);
                CopyOtherPartOfConfiguration(s.TableName, dataSSI);
            }

            // Handed back through public fields rather than a return value; the caller reads them
            // after the dialog closes.
            dataSSIAuto = dataSSI;
            ExitCode = "autoSelect";

            // Setting DialogResult to OK before Close is what lets a ShowDialog caller tell this
            // exit apart from the Close button, which the designer marks as Cancel.
            DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// Refreshes the named preset's entries in the name-keyed lists from the current fields. A
        /// list is changed only when it already holds an entry with that name; then every entry
        /// with that name is removed and exactly one new entry is added.
        /// </summary>
        void UpdateOtherPartOfConfiguration(string pressetName, DataSetSerializationInfo dataSSI)
        {
            dataSSI.filteringCategories.Add(GetSelectingFilters());

            if (dataSSI.filteringCategoriesAndName.Any(x => x.name == pressetName))
            {
                dataSSI.filteringCategoriesAndName.RemoveAll(x => x.name == pressetName);
                // The new filter entry takes its name from the combo box selection. In
                // buttonOK_Click that selection is the same name as pressetName, so the
                // replacement keeps the list keyed correctly.
                dataSSI.filteringCategoriesAndName.Add(GetSelectingFiltersAndName());
            }

            if (dataSSI.selectingWidth.Any(x => x.name == pressetName))
            {
                dataSSI.selectingWidth.RemoveAll(x => x.name == pressetName);
                dataSSI.selectingWidth.Add(new SelectWidthAndName(GetSelectingWidthAsString(), pressetName));
            }

            if (dataSSI.dimensionOffsets.Any(x => x.name == pressetName))
            {
                dataSSI.dimensionOffsets.RemoveAll(x => x.name == pressetName);
                dataSSI.dimensionOffsets.Add(new SelectWidthAndName(GetDimensionOffsetAsString(), pressetName));
            }

            if (dataSSI.dimensionOffsets.Any(x => x.name == pressetName))
            {
                dataSSI.dimensionOffsets.RemoveAll(x => x.name == pressetName);
                dataSSI.dimensionOffsets.Add(new SelectWidthAndName(GetDimensionOffsetAsString(), pressetName));
            }

            // A list with no entry for the preset is left without one, so GetUserSelectedPoint
            // would fall back to false for it.
            if (dataSSI.userSelectedPoints.Any(x => x.name == pressetName))
            {
                dataSSI.userSelectedPoints.RemoveAll(x => x.name == pressetName);
                dataSSI.userSelectedPoints.Add(new BoolAndName(checkBoxUserSelectedPoint.Checked, pressetName));
            }

            if (dataSSI.OpeningMeasureOptions.Any(x => x.Name == pressetName))
            {
                dataSSI.OpeningMeasureOptions.RemoveAll(x => x.Name == pressetName);
                dataSSI.OpeningMeasureOptions.Add(new MeasureOpeningOptions(checkBoxMeasureCenter.Checked, checkBoxMeasureSides.Checked, pressetName));
            }
        }

        /// <summary>
        /// Returns the view of the default preset's table from the settings file, or null when no
        /// file can be read.
        /// </summary>
        private DataView GetDefaultDimensionLineTableFromXML()
        {
            DataSetSerializationInfo dataSSI = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);

            if (dataSSI != null)
                return dataSSI.Ds.Tables[dataSSI.DefaultTableName].DefaultView;

            return null;
        }

        /// <summary>
        /// Lets the user pick one element in the active document, with a selection filter limited
        /// to the wall category. The picked reference is resolved to an element, which is returned
        /// only when it is a Wall; otherwise the method returns null. If the user cancels the pick,
        /// PickObject throws and this method does not catch it.
        /// </summary>
        private Wall PromptUserToSelectWall(UIApplication uiApp)
        {
            List<long> filterCategoriesList = new List<long>();

            filterCategoriesList.Add(-2000011); // Wall

            DimensionSelectionFilter dimSelFilter = new DimensionSelectionFilter();
            dimSelFilter.setFilterCategories(filterCategoriesList);

            string _msgString = Tallenex.Mui.Localization.GetString("messagePickWall");

            Element selectedElement = FormCategoryShowDataForm.GetElementFromReference(

                uiApp.ActiveUIDocument.Selection.PickObject(
                    ObjectType.Element, dimSelFilter, _msgString), uiApp);

            if (selectedElement is Wall)
                return selectedElement as Wall;

            return null;
        }

        /// <summary>
        /// Turns the default preset's table into one DimensionLineSettings per switched-on chain
        /// column, in column order; switched-off columns produce nothing. It returns null without a
        /// file and an empty list when every chain is off. Example: a column whose rows 0 to 5 read
        /// true, true, false, false, true, false yields walls true, wallEnds false,
        /// intersectingWalls false, openings true and grids false.
        /// </summary>
        private List<DimensionLineSettings.DimensionLineSettings> GetDimensionLineSettingsListFromDefaultTableXML()
        {
            List<DimensionLineSettings.DimensionLineSettings> dimensionLineSettingsList =
                new List<DimensionLineSettings.DimensionLineSettings>();
            DataView dataViewFromXML = GetDefaultDimensionLineTableFromXML();


            if (dataViewFromXML == null)
                return null;

            DataTable dataTableFromXML = dataViewFromXML.Table;

            foreach (DataColumn column in dataTableFromXML.Columns)
            {
                // Column 0 holds the row labels, not a chain, so it never becomes a settings
                // object.
                if (dataTableFromXML.Columns.IndexOf(column) == 0)
                    continue;

                bool serializeDimensionElement = false;
                DimensionLineSettings.DimensionLineSettings newDimensionLineSettings = null;

                foreach (DataRow row in dataTableFromXML.Rows)
                {
                    // Row 0 decides for the whole column. When it is false no object is created,
                    // and the rest of that column is read but ignored.
                    if (dataTableFromXML.Rows.IndexOf(row) == 0)
                    {
                        serializeDimensionElement = (bool)row[column];
                        if (serializeDimensionElement)
                            newDimensionLineSettings = new DimensionLineSettings.DimensionLineSettings();

                        continue;
                    }

                    // Rows 1 to 5 map by position to walls, wall ends, intersecting walls,
                    // openings and grids, and any row after 5 is ignored. Each cell is cast
                    // straight to bool, so the table's rows must keep this order and hold real
                    // booleans.
                    if (serializeDimensionElement)
                    {
                        if (dataTableFromXML.Rows.IndexOf(row) == 1)
                        {
                            newDimensionLineSettings.walls = (bool)row[column];
                        }
                        if (dataTableFromXML.Rows.IndexOf(row) == 2)
                        {
                            newDimensionLineSettings.wallEnds = (bool)row[column];
                        }

                        if (dataTableFromXML.Rows.IndexOf(row) == 3)
                        {
                            newDimensionLineSettings.intersectingWalls = (bool)row[column];
                        }

                        if (dataTableFromXML.Rows.IndexOf(row) == 4)
                        {
                            newDimensionLineSettings.openings = (bool)row[column];
                        }

                        if (dataTableFromXML.Rows.IndexOf(row) == 5)
                        {
                            newDimensionLineSettings.grids = (bool)row[column];
                        }
                    }
                }

                // A column whose switch is off leaves newDimensionLineSettings null and adds
                // nothing to the list.
                if (newDimensionLineSettings != null)
                    dimensionLineSettingsList.Add(newDimensionLineSettings);
            }

            return dimensionLineSettingsList;
        }

        /// <summary>
        /// Uses the same column and row mapping as GetDimensionLineSettingsListFromDefaultTableXML,
        /// but reads the grid cells as they are displayed. The resulting list is written to its own
        /// XML file instead of being returned.
        /// </summary>
        private void SerializeDimensionLineSettings()
        {
            List<DimensionLineSettings.DimensionLineSettings>
                dimensionLineSettingsList = new List<DimensionLineSettings.DimensionLineSettings>();

            DataTable dataTableFromXML = ((DataView)dgData.DataSource).Table;

            // Column indices come from the grid, so hidden columns are still visited and
            // serialized.
            foreach (DataGridViewColumn column in dgData.Columns)
            {
                if (column.Index == 0)
                    continue;

                bool serializeDimensionElement = false;
                DimensionLineSettings.DimensionLineSettings newDimensionLineSettings = null;

                foreach (DataGridViewRow row in dgData.Rows)
                {
                    if (row.Index == 0)
                    {
                        serializeDimensionElement =
                            (bool)dgData[column.Index, row.Index].Value;
                        if (serializeDimensionElement)
                            newDimensionLineSettings = new DimensionLineSettings.DimensionLineSettings();

                        continue;
                    }

                    if (serializeDimensionElement)
                    {
                        if (row.Index == 1)
                        {
                            newDimensionLineSettings.walls = (bool)dgData[column.Index, row.Index].Value;
                        }
                        if (row.Index == 2)
                        {
                            newDimensionLineSettings.wallEnds = (bool)dgData[column.Index, row.Index].Value;
                        }

                        if (row.Index == 3)
                        {
                            newDimensionLineSettings.intersectingWalls = (bool)dgData[column.Index, row.Index].Value;
                        }

                        if (row.Index == 4)
                        {
                            newDimensionLineSettings.openings = (bool)dgData[column.Index, row.Index].Value;
                        }

                        if (row.Index == 5)
                        {
                            newDimensionLineSettings.grids = (bool)dgData[column.Index, row.Index].Value;
                        }
                    }
                }

                if (newDimensionLineSettings != null)
                    dimensionLineSettingsList.Add(newDimensionLineSettings);
            }

            ApplicationData.SerializeXml(dimensionLineSettingsList,
                "PreselectedWallsDimensioningSettings.Xml");
        }

        /// <summary>
        /// Restores the last window place and makes sure a settings file exists and holds every
        /// per-preset list. It then binds the default preset to the grid and fills the preset combo
        /// box in name order.
        /// </summary>
        private void WallDimensioningConfiguration_Load(object sender, EventArgs e)
        {
            SetPosition();

            DataSetSerializationInfo dataSSI = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            // With no readable file, the built-in presets are written first, so the second read
            // below finds them.
            if (dataSSI == null)
            {
                InitializeDefaultConfiguration(uiApp);
            }
            else
            {
                // in case if selectingWidthParameter is added to whole mechanism we need to check the data inside it:
                try
                {
                    // A file that lacks one of these lists gets one entry per table with a fixed
                    // value, and is written back at once. Each of the four blocks has its own try,
                    // so an error in one, such as a list that did not deserialize, does not stop
                    // the others.
                    if (dataSSI.selectingWidth.Count == 0 && dataSSI.Ds.Tables.Count != 0)
                    {
                        dataSSI.selectingWidth = new List<SelectWidthAndName>();
                        foreach (DataTable table in dataSSI.Ds.Tables)
                        {
                            dataSSI.selectingWidth.Add(new SelectWidthAndName(
                                328.083989501, table.TableName));
                        }
                        ApplicationData.SerializeXml(dataSSI,
                            PreselectedWallDimensioningXML.xmlFileName);
                    }
                }
                catch
                {
                }

                try
                {
                    // Backfilled offsets use defaultDimensionOffsetInFeets, the same value the
                    // built-in presets get.
                    if (dataSSI.dimensionOffsets.Count == 0 && dataSSI.Ds.Tables.Count != 0)
                    {
                        dataSSI.dimensionOffsets = new List<SelectWidthAndName>();
                        foreach (DataTable table in dataSSI.Ds.Tables)
                        {
                            dataSSI.dimensionOffsets.Add(new SelectWidthAndName(defaultDimensionOffsetInFeets
                                , table.TableName));
                        }
                        ApplicationData.SerializeXml(dataSSI,
                            PreselectedWallDimensioningXML.xmlFileName);
                    }
                }
                catch
                {
                }

                try
                {
                    // Backfilled presets start without a user-selected point, so their offset box
                    // stays editable.
                    if (dataSSI.userSelectedPoints.Count == 0 && dataSSI.Ds.Tables.Count != 0)
                    {
                        dataSSI.userSelectedPoints = new List<BoolAndName>();
                        foreach (DataTable table in dataSSI.Ds.Tables)
                        {
                            dataSSI.userSelectedPoints.Add(new BoolAndName(false
                                , table.TableName));
                        }
                        ApplicationData.SerializeXml(dataSSI,
                            PreselectedWallDimensioningXML.xmlFileName);
                    }
                }
                catch
                {
                }

                try
                {
                    // Backfilled presets measure opening sides but not centers, matching the
                    // built-in presets; the constructor takes center first, then sides.
                    if (dataSSI.OpeningMeasureOptions.Count == 0 && dataSSI.Ds.Tables.Count != 0)
                    {
                        dataSSI.OpeningMeasureOptions = new List<MeasureOpeningOptions>();
                        foreach (DataTable table in dataSSI.Ds.Tables)
                        {
                            dataSSI.OpeningMeasureOptions.Add(new MeasureOpeningOptions(false, true
                                , table.TableName));
                        }
                        ApplicationData.SerializeXml(dataSSI,
                            PreselectedWallDimensioningXML.xmlFileName);
                    }
                }
                catch
                {
                }
            }

            // Read again so the grid and the combo box see what the blocks above or
            // InitializeDefaultConfiguration have just written.
            DataSetSerializationInfo dataSSIF = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (dataSSIF != null)
            {
                dgData.DataSource = dataSSIF.Ds.Tables[dataSSIF.DefaultTableName].DefaultView;

                IList<string> dtNames = new List<string>();
                foreach (DataTable item in dataSSIF.Ds.Tables)
                {
                    dtNames.Add(item.TableName);
                }
                // Names are sorted, so the combo box order does not follow the table order in the
                // file. That order changes as presets are saved and moved to the end.
                dtNames = dtNames.OrderBy(x => x).ToList();
                dataTView = dataSSIF.Ds.Tables[dataSSIF.DefaultTableName].DefaultView;
                // Setting the data source and the selected item raises
                // dimensionPresetComboBox_SelectedIndexChanged. That handler, not this method,
                // fills the text boxes and check boxes for the preset.
                dimensionPresetComboBox.DataSource = dtNames;
                dimensionPresetComboBox.SelectedText = dataSSIF.DefaultTableName;
                dimensionPresetComboBox.SelectedItem = dataSSIF.DefaultTableName;
            }
            else
            {
                // Reached only when the file still cannot be read after the steps above. The grid
                // keeps whatever source it already had, and the built-in presets are written again
                // for the next attempt.
                buttonRename.Enabled = false;
                buttonDelete.Enabled = false;
                buttonRename.Enabled = false;

                InitializeDefaultConfiguration(uiApp);
            }

            // Greys out the chain columns that are switched off in row 0 of the grid that is now
            // bound.
            SetTableColors();
            this.Refresh();


            // Form size and layout are tied to a settings file only when this check passes.
            if (ConfigAppDomain.IsWoodFramingCltOrSmartDocumentation())
                ConfigurabelFormSettingsAutomatic.BindFormSettingsToFile(this,
                    "WallDimensioningConfigurationForm.xml");
        }

        /// <summary>
        /// Writes a fresh settings file with three built-in presets, German or English depending on
        /// the desired language, and makes the first of them the default. Every list gets one entry
        /// per preset, and the positional filteringCategories and unitTypes lists follow table
        /// order. It needs a UIApplication with an active document, because the stored unit type is
        /// read from that document.
        /// </summary>
        public static void InitializeDefaultConfiguration(UIApplication uiApp)
        {
            // Any other language falls through to the English preset set.
            if (AppDomainUtils.ConfigAppDomain.GetDesiredLanguage(Tallenex.Mui.Localization.Language) == "de")
            {
                DataTable dataTable1 = new DataTable();
                dataTable1.Columns.Add(new DataColumn("Dimensioning Element", typeof(string)));
                dataTable1.Columns.Add(new DataColumn("1dt", typeof(bool)));
                dataTable1.Columns.Add(new DataColumn("2dt", typeof(bool)));
                dataTable1.Columns.Add(new DataColumn("3dt", typeof(bool)));
                dataTable1.Columns.Add(new DataColumn("4dt", typeof(bool)));
                dataTable1.Columns.Add(new DataColumn("5dt", typeof(bool)));
                // Row 0 has an empty label and holds the on/off switch for each of the five chain
                // columns; in this preset, chains 1 and 2 are on.
                dataTable1.Rows.Add("", true, true, false, false, false);
                dataTable1.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWalls"), true, true, false, false, false);
                dataTable1.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWallEnds"), true, false, false, false, false);
                dataTable1.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueIntersectingWalls"), false, false, false, false, false);
                dataTable1.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueOpenings"), true, false, false, false, false);
                dataTable1.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueGrids"), false, false, false, false, false);
                dataTable1.TableName = "Außenwände 2 Ketten";
                // DisplayExpression, Prefix and Namespace hold the measuring height, the
                // join-chains flag and the wall selecting offset. They are in the same string form
                // that CopyPartOfConfiguration writes and FillFieldsByConfiguration reads.
                dataTable1.DisplayExpression = "4.921259842515";
                dataTable1.Prefix = "true";
                dataTable1.Namespace = "49.21259842515";

                DataTable dataTable2 = new DataTable();
                dataTable2.Columns.Add(new DataColumn("Dimensioning Element", typeof(string)));
                dataTable2.Columns.Add(new DataColumn("1dt", typeof(bool)));
                dataTable2.Columns.Add(new DataColumn("2dt", typeof(bool)));
                dataTable2.Columns.Add(new DataColumn("3dt", typeof(bool)));
                dataTable2.Columns.Add(new DataColumn("4dt", typeof(bool)));
                dataTable2.Columns.Add(new DataColumn("5dt", typeof(bool)));
                dataTable2.Rows.Add("", true, false, false, false, false);
                dataTable2.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWalls"), true, false, false, false, false);
                dataTable2.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWallEnds"), false, false, false, false, false);
                dataTable2.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueIntersectingWalls"), true, false, false, false, false);
                dataTable2.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueOpenings"), true, false, false, false, false);
                dataTable2.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueGrids"), false, false, false, false, false);
                dataTable2.TableName = "Innenwände 1 Kette";
                dataTable2.DisplayExpression = "4.921259842515";
                dataTable2.Prefix = "true";
                dataTable2.Namespace = "3.2808398950099997";


                DataTable dataTable3 = new DataTable();
                dataTable3.Columns.Add(new DataColumn("Dimensioning Element", typeof(string)));
                dataTable3.Columns.Add(new DataColumn("1dt", typeof(bool)));
                dataTable3.Columns.Add(new DataColumn("2dt", typeof(bool)));
                dataTable3.Columns.Add(new DataColumn("3dt", typeof(bool)));
                dataTable3.Columns.Add(new DataColumn("4dt", typeof(bool)));
                dataTable3.Columns.Add(new DataColumn("5dt", typeof(bool)));
                dataTable3.Rows.Add("", true, false, false, false, false);
                dataTable3.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWalls"), true, false, false, false, false);
                dataTable3.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWallEnds"), true, false, false, false, false);
                dataTable3.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueIntersectingWalls"), false, false, false, false, false);
                dataTable3.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueOpenings"), false, false, false, false, false);
                dataTable3.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueGrids"), true, false, false, false, false);
                dataTable3.TableName = "Wände & Raster 1 Kette";
                dataTable3.DisplayExpression = "4.921259842515";
                dataTable3.Prefix = "true";
                dataTable3.Namespace = "3.2808398950099997";

                DataSet ds = new DataSet();
                ds.Tables.Add(dataTable1);
                ds.Tables.Add(dataTable2);
                ds.Tables.Add(dataTable3);

                // The positional lists follow table order. The name-keyed lists are matched by
                // name, so their order does not matter; in the English set below, selectingWidth
                // is even listed in reverse.
                ApplicationData.SerializeXml(new DataSetSerializationInfo(ds, dataTable1.TableName)
                {
                    filteringCategories =
                    {
                        new FilteringCategories(
                            true, true, true),
                        new FilteringCategories(
                            true, true, true),
                        new FilteringCategories(
                            true, true, true),
                    },
                    filteringCategoriesAndName =
                    {
                        new FilteringCategoriesAndName(
                            true, true, true, "Außenwände 2 Ketten"),
                        new FilteringCategoriesAndName(
                            false, false, false, "Innenwände 1 Kette"),
                        new FilteringCategoriesAndName(
                            false, false, false, "Wände & Raster 1 Kette")
                    },
                    selectingWidth =
                    {
                        new SelectWidthAndName(
                            328.083989501, "Außenwände 2 Ketten"),
                        new SelectWidthAndName(
                            328.083989501, "Innenwände 1 Kette"),
                        new SelectWidthAndName(
                            328.083989501, "Wände & Raster 1 Kette")
                    },
                    unitTypes =
                    {
                        GetCurrentUnitType(uiApp),
                        GetCurrentUnitType(uiApp),
                        GetCurrentUnitType(uiApp),
                    },
                    dimensionOffsets =
                    {
                        new SelectWidthAndName(
                            defaultDimensionOffsetInFeets, "Außenwände 2 Ketten"),
                        new SelectWidthAndName(
                            defaultDimensionOffsetInFeets, "Innenwände 1 Kette"),
                        new SelectWidthAndName(
                            defaultDimensionOffsetInFeets,"Wände & Raster 1 Kette")
                    },
                    userSelectedPoints =
                    {
                        new BoolAndName(false,"Außenwände 2 Ketten"),
                        new BoolAndName(false,"Innenwände 1 Kette"),
                        new BoolAndName(false,"Wände & Raster 1 Kette"),
                    },
                    OpeningMeasureOptions =
                    {
                        new MeasureOpeningOptions(false,true,"Außenwände 2 Ketten"),
                        new MeasureOpeningOptions(false,true,"Innenwände 1 Kette"),
                        new MeasureOpeningOptions(false,true,"Wände & Raster 1 Kette"),
                    },
                }, PreselectedWallDimensioningXML.xmlFileName);
            }
            else
            {
                // The English set has the same layout with different names and chain choices. Its
                // default is Grids&Walls, and its outside-dimensioning preset switches on three
                // chains.
                DataTable CDTGridsAndWalls = new DataTable();
                CDTGridsAndWalls.Columns.Add(new DataColumn("Dimensioning Element", typeof(string)));
                CDTGridsAndWalls.Columns.Add(new DataColumn("1dt", typeof(bool)));
                CDTGridsAndWalls.Columns.Add(new DataColumn("2dt", typeof(bool)));
                CDTGridsAndWalls.Columns.Add(new DataColumn("3dt", typeof(bool)));
                CDTGridsAndWalls.Columns.Add(new DataColumn("4dt", typeof(bool)));
                CDTGridsAndWalls.Columns.Add(new DataColumn("5dt", typeof(bool)));
                CDTGridsAndWalls.Rows.Add("", true, false, false, false, false);
                CDTGridsAndWalls.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWalls"), true, false, false, false, false);
                CDTGridsAndWalls.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWallEnds"), true, false, false, false, false);
                CDTGridsAndWalls.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueIntersectingWalls"), false, false, false, false, false);
                CDTGridsAndWalls.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueOpenings"), false, false, false, false, false);
                CDTGridsAndWalls.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueGrids"), true, false, false, false, false);

                DataSet ds = new DataSet();
                CDTGridsAndWalls.TableName = "Grids&Walls";
                CDTGridsAndWalls.DisplayExpression = "4.921259842515";
                CDTGridsAndWalls.Prefix = "true";
                CDTGridsAndWalls.Namespace = "3.2808398950099997";

                DataTable CDTWallsInsideDimensioning = new DataTable();
                CDTWallsInsideDimensioning.Columns.Add(new DataColumn("Dimensioning Element", typeof(string)));
                CDTWallsInsideDimensioning.Columns.Add(new DataColumn("1dt", typeof(bool)));
                CDTWallsInsideDimensioning.Columns.Add(new DataColumn("2dt", typeof(bool)));
                CDTWallsInsideDimensioning.Columns.Add(new DataColumn("3dt", typeof(bool)));
                CDTWallsInsideDimensioning.Columns.Add(new DataColumn("4dt", typeof(bool)));
                CDTWallsInsideDimensioning.Columns.Add(new DataColumn("5dt", typeof(bool)));
                CDTWallsInsideDimensioning.Rows.Add("", true, false, false, false, false);
                CDTWallsInsideDimensioning.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWalls"), true, false, false, false, false);
                CDTWallsInsideDimensioning.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWallEnds"), false, false, false, false, false);
                CDTWallsInsideDimensioning.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueIntersectingWalls"), true, false, false, false, false);
                CDTWallsInsideDimensioning.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueOpenings"), true, false, false, false, false);
                CDTWallsInsideDimensioning.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueGrids"), false, false, false, false, false);
                CDTWallsInsideDimensioning.TableName = "Walls (Internal Dimensioning)";
                CDTWallsInsideDimensioning.DisplayExpression = "4.921259842515";
                CDTWallsInsideDimensioning.Prefix = "true";
                CDTWallsInsideDimensioning.Namespace = "3.2808398950099997";

                DataTable CDTOutsideDimensioning = new DataTable();
                CDTOutsideDimensioning.Columns.Add(new DataColumn("Dimensioning Element", typeof(string)));
                CDTOutsideDimensioning.Columns.Add(new DataColumn("1dt", typeof(bool)));
                CDTOutsideDimensioning.Columns.Add(new DataColumn("2dt", typeof(bool)));
                CDTOutsideDimensioning.Columns.Add(new DataColumn("3dt", typeof(bool)));
                CDTOutsideDimensioning.Columns.Add(new DataColumn("4dt", typeof(bool)));
                CDTOutsideDimensioning.Columns.Add(new DataColumn("5dt", typeof(bool)));
                CDTOutsideDimensioning.Rows.Add("", true, true, true, false, false);
                CDTOutsideDimensioning.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWalls"), false, false, false, false, false);
                CDTOutsideDimensioning.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueWallEnds"), true, true, true, false, false);
                CDTOutsideDimensioning.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueIntersectingWalls"), false, false, false, false, false);
                CDTOutsideDimensioning.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueOpenings"), true, false, false, false, false);
                CDTOutsideDimensioning.Rows.Add(Tallenex.Mui.Localization.GetString("rowValueGrids"), false, true, false, false, false);
                CDTOutsideDimensioning.TableName = "External Walls (Outside Dimensioning)";
                CDTOutsideDimensioning.DisplayExpression = "4.921259842515";
                CDTOutsideDimensioning.Prefix = "true";
                CDTOutsideDimensioning.Namespace = "49.21259842515";

                ds.Tables.Add(CDTGridsAndWalls);
                ds.Tables.Add(CDTWallsInsideDimensioning);
                ds.Tables.Add(CDTOutsideDimensioning);

                // The default table name passed here is the first preset added, matching the
                // German branch, where the first table is also the default.
                ApplicationData.SerializeXml(new DataSetSerializationInfo(ds, CDTGridsAndWalls.TableName)
                {
                    filteringCategories =
                    {
                        new FilteringCategories(
                            true, true, true),
                        new FilteringCategories(
                            true, true, true),
                        new FilteringCategories(
                            true, true, true),
                    },
                    filteringCategoriesAndName =
                    {
                        new FilteringCategoriesAndName(
                            false, false, false, "Grids&Walls"),
                        new FilteringCategoriesAndName(
                            false, false, false, "Walls (Internal Dimensioning)"),
                        new FilteringCategoriesAndName(
                            true, true, true, "External Walls (Outside Dimensioning)")
                    },
                    selectingWidth =
                    {
                        new SelectWidthAndName(
                            328.083989501, "External Walls (Outside Dimensioning)"),
                        new SelectWidthAndName(
                            328.083989501, "Walls (Internal Dimensioning)"),
                        new SelectWidthAndName(
                            328.083989501, "Grids&Walls")
                    },
                    unitTypes =
                    {
                        GetCurrentUnitType(uiApp),
                        GetCurrentUnitType(uiApp),
                        GetCurrentUnitType(uiApp),
                    },
                    dimensionOffsets =
                    {
                        new SelectWidthAndName(
                            defaultDimensionOffsetInFeets, "External Walls (Outside Dimensioning)"),
                        new SelectWidthAndName(
                            defaultDimensionOffsetInFeets, "Walls (Internal Dimensioning)"),
                        new SelectWidthAndName(
                            defaultDimensionOffsetInFeets, "Grids&Walls")
                    },
                    userSelectedPoints =
                    {
                        new BoolAndName(false, "External Walls (Outside Dimensioning)"),
                        new BoolAndName(false,"Walls (Internal Dimensioning)"),
                        new BoolAndName(false, "Grids&Walls"),
                    },
                    OpeningMeasureOptions =
                    {
                        new MeasureOpeningOptions(false, true,"External Walls (Outside Dimensioning)"),
                        new MeasureOpeningOptions(false,true,"Walls (Internal Dimensioning)"),
                        new MeasureOpeningOptions(false,true,"Grids&Walls"),
                    },
                }, PreselectedWallDimensioningXML.xmlFileName);
            }
        }

        /// <summary>
        /// Applies the remembered place and size only once an earlier instance has stored them. A
        /// stored X of 0 counts as nothing stored, so a form closed at that exact X is not
        /// restored.
        /// </summary>
        private void SetPosition()
        {
            if (locationX != 0)
            {
                this.Location = new System.Drawing.Point(locationX, locationY);
                this.Size = new System.Drawing.Size(formWidth, formHeight);
            }
        }

        /// <summary>
        /// Styles the grid from row 0. Columns whose switch is off are greyed and made read-only,
        /// and their rows 1 to 5 are forced to false, which also writes false into the bound table.
        /// Switched-on columns become white and editable, and row 0 and the label cell get the
        /// form's background.
        /// </summary>
        void SetTableColors()
        {
            DataGridViewCellStyle writeStyle = new DataGridViewCellStyle();
            writeStyle.BackColor = System.Drawing.Color.White;
            writeStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;

            DataGridViewCellStyle greyStyle = new DataGridViewCellStyle();
            greyStyle.BackColor = System.Drawing.Color.LightGray;
            greyStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            DataGridViewCellStyle formBackgroundColorStyle = new DataGridViewCellStyle();
            formBackgroundColorStyle.BackColor = this.BackColor;
            formBackgroundColorStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;

            // Loop over rows:
            foreach (DataGridViewRow row in dgData.Rows)
            {
                // Loop over columns:
                foreach (DataGridViewColumn column in dgData.Columns)
                {
                    if (row.Index == 0 && column.Index != 0)
                    {
                        // The row 0 cell is cast straight to bool, so the bound table must hold a
                        // boolean there in every chain column.
                        if (!(bool)dgData[column.Index, row.Index].Value)
                        {
                            foreach (DataGridViewRow row2 in dgData.Rows)
                            {
                                if (row2.Index != 0)
                                {
                                    // Forcing false means a chain cannot keep hidden choices while
                                    // it is off: switching it on again starts with everything
                                    // cleared.
                                    dgData[column.Index, row2.Index].Value = false;
                                    dgData[column.Index, row2.Index].ReadOnly = true;
                                    dgData[column.Index, row2.Index].Style = greyStyle;
                                }
                                else
                                {
                                    dgData[column.Index, row2.Index].Style = formBackgroundColorStyle;
                                }
                            }
                        }
                        else
                        {
                            foreach (DataGridViewRow row2 in dgData.Rows)
                            {
                                if (row2.Index != 0)
                                {
                                    dgData[column.Index, row2.Index].Style = writeStyle;
                                    dgData[column.Index, row2.Index].ReadOnly = false;
                                }
                                else
                                {
                                    dgData[column.Index, row2.Index].Style = formBackgroundColorStyle;
                                }
                            }
                        }
                    }
                    else
                        dgData[column.Index, row.Index].Style = formBackgroundColorStyle;
                }

                // Only row 0 is visited, because its cells decide the style of whole columns.
                // Without this break, every later row would fall into the else branch and give
                // each cell the background style, undoing the grey and white set here.
                break;
            }

            //trigger refresh:
            DataGridViewSelectionMode selectionMode = dgData.SelectionMode;
            // The original selection mode is restored straight after, so the user sees no change
            // in how selection behaves.
            dgData.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            dgData.SelectionMode = selectionMode;
        }

        /// <summary>
        /// Keeps the column styling in step when a row 0 switch is toggled. Because
        /// dgData_CurrentCellDirtyStateChanged commits each edit, this runs as soon as a check box
        /// is clicked. Unlike SetTableColors, it leaves row 0's own style alone.
        /// </summary>
        private void dgData_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            // Changes to rows 1 to 5 and to the label column only reach the repaint at the end.
            if (e.RowIndex == 0 && e.ColumnIndex != 0)
            {
                DataGridViewCellStyle greyStyle = new DataGridViewCellStyle();
                greyStyle.BackColor = System.Drawing.Color.LightGray;
                greyStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;

                DataGridViewCellStyle writeStyle = new DataGridViewCellStyle();
                writeStyle.BackColor = System.Drawing.Color.White;
                writeStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;


                if (!(bool)dgData[e.ColumnIndex, e.RowIndex].Value)
                {
                    foreach (DataGridViewRow row2 in dgData.Rows)
                    {
                        if (row2.Index != 0)
                        {
                            // Writing false here raises this handler again for rows 1 to 5; those
                            // calls only repeat the repaint.
                            dgData[e.ColumnIndex, row2.Index].Value = false;
                            dgData[e.ColumnIndex, row2.Index].ReadOnly = true;
                            dgData[e.ColumnIndex, row2.Index].Style = greyStyle;
                        }
                    }
                }
                else
                {
                    foreach (DataGridViewRow row2 in dgData.Rows)
                    {
                        if (row2.Index != 0)
                        {
                            dgData[e.ColumnIndex, row2.Index].Style = writeStyle;
                            dgData[e.ColumnIndex, row2.Index].ReadOnly = false;
                        }
                    }
                }
            }

            //trigger refresh:
            DataGridViewSelectionMode selectionMode = dgData.SelectionMode;
            dgData.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            dgData.SelectionMode = selectionMode;
        }

        /// <summary>
        /// Close still runs FormClosing, so the shown table is saved as the default preset even
        /// when the user leaves with Close.
        /// </summary>
        private void buttonCancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Returns true when every wall's location line is parallel or antiparallel to the first
        /// wall's. It expects a non-empty list of straight walls; a curved wall's curve is not a
        /// Line and comes through as null.
        /// </summary>
        private bool CheckIfWallsIsOneOrientation(List<Wall> preselectedWallList)
        {
            Line lineOriginal = preselectedWallList[0].GetLocationCurveCurve() as Line;

            foreach (Wall wall in preselectedWallList)
            {
                Line lineLinkeWall = wall.GetLocationCurveCurve() as Line;

                if (!IsLinesParallel(lineOriginal, lineLinkeWall))
                    return false;
            }

            return true;
        }

        /// <summary>
        /// Compares unit direction vectors. For unit vectors, the length of the cross product is
        /// the sine of the angle between them, and the test accepts a squared sine under 0.001.
        /// Example: the square root of 0.001 is about 0.0316, so lines within about 1.8 degrees of
        /// each other, or of the opposite direction, count as parallel.
        /// </summary>
        public bool IsLinesParallel(Line line1, Line line2)
        {
            XYZ leftVector = (GalvoLio.Geometry.CurveUtils.GetEndPoint(line1, 1) - GalvoLio.Geometry.CurveUtils.GetEndPoint(line1, 0)).Normalize();
            XYZ rightVector = (GalvoLio.Geometry.CurveUtils.GetEndPoint(line2, 1) - GalvoLio.Geometry.CurveUtils.GetEndPoint(line2, 0));
            rightVector = rightVector.Normalize();
            double length = leftVector.CrossProduct(rightVector).GetLength();
            if (Math.Abs(Math.Pow(leftVector.CrossProduct(rightVector).GetLength(), 2.0)) < 0.001)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Sorting is turned off for every generated column because the code reads rows by
        /// position: row 0 is the chain switch and rows 1 to 5 are the element kinds. A sorted view
        /// would shift them, and every index-based reader would then map the wrong values.
        /// </summary>
        private void dgData_ColumnAdded(object sender, DataGridViewColumnEventArgs e)
        {
            e.Column.SortMode = DataGridViewColumnSortMode.NotSortable;
        }

        /// <summary>
        /// Committing the edit as soon as the cell is dirty makes a check box click reach the bound
        /// table and raise CellValueChanged at once, rather than when the cell loses focus.
        /// </summary>
        private void dgData_CurrentCellDirtyStateChanged(object sender, EventArgs e)
        {
            dgData.EndEdit();
        }

        /// <summary>
        /// Save As asks for a name and stores the shown grid and fields under it. An existing
        /// preset with that name is replaced, not duplicated. The new preset is then read back from
        /// the file and shown.
        /// </summary>
        private void buttonSaveAs_Click(object sender, EventArgs e)
        {
            string pressetName = GetPressetName(Tallenex.Mui.Localization.GetString("buttonSaveAs"));

            // GetPressetName returns an empty string whenever the prompt is not confirmed, so that
            // case ends here without changes.
            if (pressetName == "")
                return;

            DataTable s = ((DataView)dgData.DataSource).Table.Copy();
            s.TableName = pressetName;
            s.AcceptChanges();

            DataSetSerializationInfo dataSSI = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (dataSSI != null)
            {
                // A new name is added as the last table, so the positional lists get their new
                // entries at the end too and stay aligned with the tables.
                if (!dataSSI.Ds.Tables.Contains(s.TableName))
                {
                    DataSet dataSet = dataSSI.Ds;
                    CopyPartOfConfiguration(s);
                    dataSet.Tables.Add(s.Copy());

                    //copy other parameters:
                    CopyOtherPartOfConfiguration(pressetName, dataSSI);

                    // The new preset becomes the default only when it is the only table in the
                    // file.
                    if (dataSet.Tables.Count == 1)
                    {
                        dataSSI.DefaultTableName = s.TableName;
                    }

                    ApplicationData.SerializeXml(dataSSI, PreselectedWallDimensioningXML.xmlFileName);
                }
                else
                {
                    // An existing name is first removed together with all its list entries, then
                    // added again at the end. Removing first keeps the positional lists in table
                    // order and stops the name-keyed lists from holding two entries for one
                    // preset.
                    foreach (DataTable table in dataSSI.Ds.Tables)
                    {
                        if (table.TableName == s.TableName)
                        {
                            RemoveConfiguration(dataSSI, table.TableName);

                            break;
                        }
                    }

                    CopyPartOfConfiguration(s);
                    dataSSI.Ds.Tables.Add(s.Copy());
                    //copy other parameters:
                    CopyOtherPartOfConfiguration(pressetName, dataSSI);

                    ApplicationData.SerializeXml(dataSSI, PreselectedWallDimensioningXML.xmlFileName);
                }
            }
            else
            {
                DataSet dataSet = new DataSet();
                CopyPartOfConfiguration(s);
                dataSet.Tables.Add(s);
                dataSSI = new DataSetSerializationInfo(dataSet, s.TableName);

                //copy other parameters:
                CopyOtherPartOfConfiguration(pressetName, dataSSI);

                ApplicationData.SerializeXml(dataSSI, PreselectedWallDimensioningXML.xmlFileName);
            }

            // Reloaded from disk so the grid is bound to the saved table and the fields show the
            // values as stored, after the unit conversions and rounding.
            DataSetSerializationInfo dataSSIS = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (dataSSIS != null)
            {
                dgData.DataSource = dataSSIS.Ds.Tables[pressetName].DefaultView;
                dataTView = dataSSIS.Ds.Tables[pressetName].DefaultView;
                FillFieldsByConfiguration(pressetName, dataSSIS);
                SetConfigurationDataSource(pressetName, dataSSIS);
            }

            buttonRename.Enabled = true;
            buttonDelete.Enabled = true;
            buttonDefault.Enabled = true;
        }

        /// <summary>
        /// Drops a preset and every setting kept for it. The table index must be read before the
        /// table is removed, because filteringCategories and unitTypes are matched to tables only
        /// by position; the other lists are filtered by name. Save, Save As and Delete call it only
        /// for a table they have found, since an absent name gives index -1.
        /// </summary>
        private void RemoveConfiguration(DataSetSerializationInfo dataSSI, string tableName)
        {
            int index = dataSSI.Ds.Tables.IndexOf(tableName);
            dataSSI.filteringCategories.RemoveAt(index);
            dataSSI.filteringCategoriesAndName = RemoveByName(dataSSI.filteringCategoriesAndName, tableName);

            dataSSI.selectingWidth = RemoveByNameSelecting(dataSSI.selectingWidth, tableName);
            dataSSI.unitTypes.RemoveAt(index);

            dataSSI.dimensionOffsets = RemoveByNameSelecting(dataSSI.dimensionOffsets, tableName);

            dataSSI.userSelectedPoints = RemoveByNameUserPoints(dataSSI.userSelectedPoints, tableName);
            dataSSI.OpeningMeasureOptions = RemoveByName(dataSSI.OpeningMeasureOptions, tableName);


            // The table goes last; removing it earlier would make IndexOf above miss it.
            dataSSI.Ds.Tables.Remove(tableName);
        }

        /// <summary>
        /// Returns a new list without any entry of the given name, so duplicates with that name are
        /// dropped too; the input list itself is not changed. The other RemoveByName helpers below
        /// work the same way for their own entry types.
        /// </summary>
        private List<BoolAndName> RemoveByNameUserPoints(List<BoolAndName> list, string p)
        {
            List<BoolAndName> boolAndNames = new List<BoolAndName>();

            foreach (BoolAndName ssW in list)
            {
                if (ssW.name != p)
                    boolAndNames.Add(ssW);
            }

            return boolAndNames;
        }

        private List<MeasureOpeningOptions> RemoveByName(List<MeasureOpeningOptions> list, string p)
        {
            List<MeasureOpeningOptions> measureOpeningOptionses = new List<MeasureOpeningOptions>();

            foreach (MeasureOpeningOptions ssW in list)
            {
                if (ssW.Name != p)
                    measureOpeningOptionses.Add(ssW);
            }

            return measureOpeningOptionses;
        }

        /// <summary>
        /// Fills the preset combo box with all table names in sorted order and selects the given
        /// one. The selection raises dimensionPresetComboBox_SelectedIndexChanged, which binds that
        /// table again from the file.
        /// </summary>
        private void SetConfigurationDataSource(string pressetName, DataSetSerializationInfo newSSI)
        {
            IList<string> dtNames = new List<string>();
            foreach (DataTable item in newSSI.Ds.Tables)
            {
                dtNames.Add(item.TableName);
            }

            dtNames = dtNames.OrderBy(x => x).ToList();

            dimensionPresetComboBox.DataSource = dtNames;
            dimensionPresetComboBox.SelectedText = pressetName;
            dimensionPresetComboBox.SelectedItem = pressetName;
        }

        /// <summary>
        /// Appends one entry for the named preset to each of the seven lists, all taken from the
        /// current form fields. Callers add the matching table at the end of the DataSet just
        /// before or just after, so the positional entries land at the same index as the table.
        /// </summary>
        private void CopyOtherPartOfConfiguration(string pressetName, DataSetSerializationInfo dataSSI)
        {
            dataSSI.filteringCategories.Add(GetSelectingFilters());
            FilteringCategoriesAndName filters = GetSelectingFiltersAndName();
            // GetSelectingFiltersAndName names the entry after the combo box selection, which
            // differs from pressetName in Save As and Rename, so the name is overwritten here.
            filters.name = pressetName;
            dataSSI.filteringCategoriesAndName.Add(filters);
            dataSSI.selectingWidth.Add(new SelectWidthAndName(GetSelectingWidthAsString(), pressetName));
            dataSSI.dimensionOffsets.Add(new SelectWidthAndName(GetDimensionOffsetAsString(), pressetName));
            // The stored unit type is the active document's length unit at the time of saving.
            dataSSI.unitTypes.Add(GetCurrentUnitType());
            dataSSI.userSelectedPoints.Add(new BoolAndName(checkBoxUserSelectedPoint.Checked, pressetName));
            dataSSI.OpeningMeasureOptions.Add(new MeasureOpeningOptions(
                checkBoxMeasureCenter.Checked, checkBoxMeasureSides.Checked, pressetName));
        }

        /// <summary>
        /// Parses the offset box in document units with the current culture and passes the value
        /// through Document_Length_DUT_ToApi for the active document. A negative value, text that
        /// does not parse, or a missing uiApp all give 0. The result is a double and is not
        /// rounded.
        /// </summary>
        private double GetDimensionOffsetAsString()
        {
            try
            {
                double dim;
                dim = double.Parse(textBoxDimensionOffsetFromWall.Text);
                if (dim < 0) return 0;
                dim = dim.Document_Length_DUT_ToApi(uiApp.ActiveUIDocument.Document);
                return dim;
            }
            catch (Exception)
            {
            }

            return 0;
        }

        /// <summary>
        /// Stores three per-preset values in string properties of the table itself:
        /// DisplayExpression gets the measuring height, Prefix the join-chains flag as "True" or
        /// "False", and Namespace the wall selecting offset. FillFieldsByConfiguration reads them
        /// back from the same properties, so both sides must change together.
        /// </summary>
        private void CopyPartOfConfiguration(DataTable dtt)
        {
            dtt.DisplayExpression = GetMeasuredHeightAsString();
            dtt.Prefix = checkBoxJoinElementsInSameChain.Checked.ToString();
            dtt.Namespace = GetWallSelectingOffsetAsString();
        }

        private List<SelectWidthAndName> RemoveByNameSelecting(List<SelectWidthAndName> list, string p)
        {
            List<SelectWidthAndName> SelectWidthAndNames = new List<SelectWidthAndName>();

            foreach (SelectWidthAndName ssW in list)
            {
                if (ssW.name != p)
                    SelectWidthAndNames.Add(ssW);
            }

            return SelectWidthAndNames;
        }

        /// <summary>
        /// Builds the positional filter entry from the two opening check boxes and
        /// checkBoxFilterSelectingWallsByType, in that argument order.
        /// </summary>
        private FilteringCategories GetSelectingFilters()
        {
            return new FilteringCategories(checkBoxMeasureCenter.Checked
                , checkBoxMeasureSides.Checked,
                checkBoxFilterSelectingWallsByType.Checked);
        }

        /// <summary>
        /// Both getters catch their own parse errors, so this returns true whatever the boxes hold.
        /// </summary>
        private bool IsNeededTextboxesFilled()
        {
            string s = GetWallSelectingOffsetAsString();

            s = GetMeasuredHeightAsString();

            return true;
        }

        /// <summary>
        /// Builds the measuring height as stored in DisplayExpression: the text is parsed with the
        /// current culture, passed through Document_Length_DUT_ToApi and turned back into text with
        /// the same culture. Negative or unparsable input gives "0". Unlike
        /// GetWallSelectingOffsetAsString, no rounding is applied first.
        /// </summary>
        private string GetMeasuredHeightAsString()
        {
            try
            {
                double dim;
                dim = double.Parse(tbMeasuringHeight.Text);
                if (dim < 0) return 0.ToString();
                dim = dim.Document_Length_DUT_ToApi(uiApp.ActiveUIDocument.Document);
                return (dim).ToString();
            }
            catch (Exception)
            {
            }

            return 0.ToString();
        }

        /// <summary>
        /// Value of tbWallSelectingWidth, which sits in the row labelled Parallel Wall Selecting
        /// Area, for the selectingWidth list. It is returned as a double, and negative or
        /// unparsable text gives 0.
        /// </summary>
        private double GetSelectingWidthAsString()
        {
            try
            {
                double dim;
                dim = double.Parse(tbWallSelectingWidth.Text);
                if (dim < 0) return (0);
                dim = dim.Document_Length_DUT_ToApi(uiApp.ActiveUIDocument.Document);
                return dim;
            }
            catch (Exception)
            {
            }

            return 0;
        }

        /// <summary>
        /// Value of tbWallSelectingOffset, which sits in the row labelled Perpendicular Wall
        /// Selecting Area. Negative or unparsable text gives int.MaxValue as text rather than 0.
        /// Valid input is rounded to one decimal in document units before conversion; for example,
        /// 12.34 becomes 12.3.
        /// </summary>
        private string GetWallSelectingOffsetAsString()
        {
            try
            {
                double dim;
                dim = double.Parse(tbWallSelectingOffset.Text);
                if (dim < 0) return (int.MaxValue).ToString();
                dim = Math.Round(dim, 1);
                dim = dim.Document_Length_DUT_ToApi(uiApp.ActiveUIDocument.Document);
                return dim.ToString();
            }
            catch (Exception)
            {
            }

            return int.MaxValue.ToString();
        }

        /// <summary>
        /// Shows the name prompt modally and returns the value it reports on OK, or an empty string
        /// for any other dialog result.
        /// </summary>
        private string GetPressetName(string caption)
        {
            FormGetValue form = new FormGetValue(caption, typeof(string));
            form.labelValue.Text = Tallenex.Mui.Localization.GetString("globalCaptionEnterConfigName");
            form.ShowDialog();

            if (form.DialogResult == DialogResult.OK)
                return form.ReturnValue;
            else
                return "";
        }

        /// <summary>
        /// Save stores the shown grid and fields under the selected preset's name, replacing its
        /// old entries. If the file has no table of that name, the user is asked for a name, as in
        /// Save As. With no readable file nothing is saved, and unlike Save As, the grid and combo
        /// box are not reloaded afterwards.
        /// </summary>
        private void buttonSave_Click(object sender, EventArgs e)
        {
            bool joinDimensionedElements = checkBoxJoinElementsInSameChain.Checked;

            DataTable s = ((DataView)dgData.DataSource).Table.Copy();
            s.TableName = dimensionPresetComboBox.SelectedItem as string;
            s.AcceptChanges();

            DataSetSerializationInfo dataSSI = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (dataSSI != null)
            {
                string pressetName;

                // A typed name only renames the copy; the combo box keeps its old list until
                // another action rebuilds it.
                if (!dataSSI.Ds.Tables.Contains(s.TableName))
                {
                    pressetName = GetPressetName(Tallenex.Mui.Localization.GetString("buttonSaveAs"));

                    if (pressetName == "")
                    {
                        return;
                    }


                    s.TableName = pressetName;
                    DataSet dataSet = dataSSI.Ds;
                    CopyPartOfConfiguration(s);
                    DataTable dataTable = s.Copy();
                    dataSet.Tables.Add(dataTable);

                    //copy other things
                    CopyOtherPartOfConfiguration(pressetName, dataSSI);

                    ApplicationData.SerializeXml(dataSSI, PreselectedWallDimensioningXML.xmlFileName);
                }
                else
                {
                    // update config if it has the same name:
                    foreach (DataTable table in dataSSI.Ds.Tables)
                    {
                        // The saved preset ends up as the last table. Its positional entries move
                        // to the end with it, through RemoveConfiguration and then
                        // CopyOtherPartOfConfiguration.
                        if (table.TableName == s.TableName)
                        {
                            RemoveConfiguration(dataSSI, table.TableName);

                            break;
                        }
                    }

                    CopyPartOfConfiguration(s);
                    DataTable dataTable = s.Copy();
                    dataSSI.Ds.Tables.AddRange(new DataTable[] { dataTable });
                    //copy other things
                    CopyOtherPartOfConfiguration(s.TableName, dataSSI);

                    ApplicationData.SerializeXml(dataSSI, PreselectedWallDimensioningXML.xmlFileName);
                }
            }
        }

        private List<FilteringCategoriesAndName> RemoveByName(List<FilteringCategoriesAndName> list, string p)
        {
            List<FilteringCategoriesAndName> filteringCategoriesAndNames = new List<FilteringCategoriesAndName>();

            foreach (FilteringCategoriesAndName ssW in list)
            {
                if (ssW.name != p)
                    filteringCategoriesAndNames.Add(ssW);
            }

            return filteringCategoriesAndNames;
        }

        /// <summary>
        /// Orientation, Function and Type map to the architectural, mechanical and structural
        /// fields, the same mapping that FillFieldsByConfiguration reads back. The name is the
        /// combo box selection, which is null when nothing is selected.
        /// </summary>
        private FilteringCategoriesAndName GetSelectingFiltersAndName()
        {
            return new FilteringCategoriesAndName(checkBoxFilterByOrentation.Checked
                , checkBoxFilterByFunction.Checked,
                checkBoxFilterByType.Checked,
                dimensionPresetComboBox.SelectedItem as string);
        }

        /// <summary>
        /// Unit of the length spec in the active document's unit settings; one is stored per preset
        /// in the positional unitTypes list.
        /// </summary>
        private ForgeTypeId GetCurrentUnitType()
        {
            return uiApp.ActiveUIDocument
                .Document.GetUnits().GetFormatOptions(SpecTypeId.Length)
                .GetUnitTypeId();
        }

        /// <summary>
        /// Static version for InitializeDefaultConfiguration, which runs without a form instance.
        /// </summary>
        private static ForgeTypeId GetCurrentUnitType(UIApplication uiApp)
        {
            return uiApp.ActiveUIDocument.Document.GetUnits().GetFormatOptions(SpecTypeId.Length).GetUnitTypeId();
        }

        /// <summary>
        /// Runs on closing and after the last preset is deleted. It saves the grid table and the
        /// three table-held values under the selected name and makes that preset the default. For a
        /// preset already in the file, only its table and positional entries move; the name-keyed
        /// lists keep their stored values. With no file, it creates a new one around a preset named
        /// "Empty". Every exception is swallowed, so a failed save does not stop the form from
        /// closing.
        /// </summary>
        private void SetDefaultConifguration()
        {
            try
            {
                DataView tableContent = ((DataView)dgData.DataSource);
                // AcceptChanges on the bound table marks the shown edits as unchanged before the
                // copy is taken.
                tableContent.Table.AcceptChanges();
                bool joinDimensionedElements = checkBoxJoinElementsInSameChain.Checked;

                DataTable dtt = tableContent.Table.Copy();
                dtt.DisplayExpression = GetMeasuredHeightAsString();
                dtt.Prefix = joinDimensionedElements.ToString();
                dtt.Namespace = GetWallSelectingOffsetAsString();
                dtt.TableName = dimensionPresetComboBox.SelectedItem as string;
                dtt.AcceptChanges();

                DataSetSerializationInfo dataSSI = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
                if (dataSSI != null)
                {
                    // A name missing from the file gets a full set of list entries; an existing
                    // one does not, which is why filter and width edits for it survive only
                    // through Save, Save As or Rename.
                    if (!dataSSI.Ds.Tables.Contains(dtt.TableName))
                    {
                        dataSSI.Ds.Tables.Add(dtt);
                        dataSSI.DefaultTableName = dtt.TableName;
                        CopyOtherPartOfConfiguration(dtt.TableName, dataSSI);
                        ApplicationData.SerializeXml(dataSSI, PreselectedWallDimensioningXML.xmlFileName);
                    }

                    else
                    {
                        foreach (DataTable table in dataSSI.Ds.Tables)
                        {
                            if (table.TableName == dtt.TableName)
                            {
                                // The positional entries move while IndexOf can still find the
                                // table, so they sit at the same index as the table once it is
                                // added back at the end.
                                MoveIndexedSettingsToEnd(dataSSI, dataSSI.Ds.Tables.IndexOf(table));
                                dataSSI.Ds.Tables.Remove(table.TableName);

                                break;
                            }
                        }

                        dataSSI.Ds.Tables.Add(dtt);
                        dataSSI.DefaultTableName = dtt.TableName;
                        ApplicationData.SerializeXml(dataSSI, PreselectedWallDimensioningXML.xmlFileName);
                    }
                }
                else
                {
                    DataSet dataSet = new DataSet();

                    // Without a file the selection can be empty, as after the last preset is
                    // deleted, so a fixed name is used instead.
                    dtt.TableName = "Empty";
                    CopyPartOfConfiguration(dtt);
                    dataSet.Tables.Add(dtt);

                    var dataSSIavailure = new DataSetSerializationInfo(dataSet, dtt.TableName);
                    CopyOtherPartOfConfiguration(dtt.TableName, dataSSIavailure);

                    ApplicationData.SerializeXml(dataSSIavailure, PreselectedWallDimensioningXML.xmlFileName);
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Performs the same replacement as SetDefaultConifguration, but without catching
        /// exceptions. With no file, it writes a settings object that holds only the table and none
        /// of the lists. The button is hidden in the designer.
        /// </summary>
        private void buttonDefault_Click(object sender, EventArgs e)
        {
            DataTable dtt = ((DataView)dgData.DataSource).Table.Copy();
            CopyPartOfConfiguration(dtt);
            dtt.TableName = dimensionPresetComboBox.SelectedItem as string;
            dtt.AcceptChanges();

            DataSetSerializationInfo dataSSI = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (dataSSI != null)
            {
                if (!dataSSI.Ds.Tables.Contains(dtt.TableName))
                {
                    dataSSI.Ds.Tables.Add(dtt);
                    dataSSI.DefaultTableName = dtt.TableName;
                    CopyOtherPartOfConfiguration(dtt.TableName, dataSSI);
                    ApplicationData.SerializeXml(dataSSI, PreselectedWallDimensioningXML.xmlFileName);
                }
                else
                {
                    foreach (DataTable table in dataSSI.Ds.Tables)
                    {
                        if (table.TableName == dtt.TableName)
                        {
                            MoveIndexedSettingsToEnd(dataSSI, dataSSI.Ds.Tables.IndexOf(table));
                            dataSSI.Ds.Tables.Remove(table.TableName);

                            break;
                        }
                    }

                    dataSSI.Ds.Tables.Add(dtt);

                    dataSSI.DefaultTableName = dtt.TableName;
                    ApplicationData.SerializeXml(dataSSI, PreselectedWallDimensioningXML.xmlFileName);
                }
            }
            else
            {
                // Only the table and default name are set here; the seven lists are left as
                // DataSetSerializationInfo creates them.
                var ds = new DataSet { Tables = { dtt } };

                ApplicationData.SerializeXml(new DataSetSerializationInfo(ds, dtt.TableName),
                    PreselectedWallDimensioningXML.xmlFileName);
            }
        }

        /// <summary>
        /// Moves the settings kept by index along with the table that is removed and added again at the end.
        /// </summary>
        private static void MoveIndexedSettingsToEnd(DataSetSerializationInfo dataSSI, int index)
        {
            // Example: with tables A, B, C and index 0, the list fA, fB, fC becomes fA, fB, fC, fA
            // and then fB, fC, fA. That matches B, C, A once A is removed and added again. A list
            // too short to have an entry at the index is left as it is.
            if (index < dataSSI.filteringCategories.Count)
            {
                dataSSI.filteringCategories.Add(dataSSI.filteringCategories[index]);
                dataSSI.filteringCategories.RemoveAt(index);
            }

            if (index < dataSSI.unitTypes.Count)
            {
                dataSSI.unitTypes.Add(dataSSI.unitTypes[index]);
                dataSSI.unitTypes.RemoveAt(index);
            }
        }

        /// <summary>
        /// Deletes the selected preset, picks a new default when needed and reloads the form from
        /// disk. Deleting the last preset removes the file, recreates it from the grid through
        /// SetDefaultConifguration as a preset named "Empty", and runs Load again.
        /// </summary>
        private void buttonDelete_Click(object sender, EventArgs e)
        {
            string tableName = dimensionPresetComboBox.SelectedItem as string;

            DataSetSerializationInfo dataSSI = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (dataSSI != null)
            {
                foreach (DataTable table in dataSSI.Ds.Tables)
                {
                    if (table.TableName == tableName)
                    {
                        RemoveConfiguration(dataSSI, table.TableName);
                        break;
                    }
                }

                if (dataSSI.Ds.Tables.Count != 0)
                {
                    // The first remaining table in file order, not in combo box order, becomes the
                    // default.
                    if (tableName == dataSSI.DefaultTableName)
                    {
                        dataSSI.DefaultTableName = dataSSI.Ds.Tables[0].TableName;
                    }
                }
                else
                {
                    // An empty list clears the combo box, and the preset buttons are disabled
                    // until Save As or Rename turns them on again.
                    IList<string> dtNames = new List<string>();
                    dimensionPresetComboBox.DataSource = dtNames;
                    buttonRename.Enabled = false;
                    buttonDelete.Enabled = false;
                    buttonRename.Enabled = false;
                }

                ApplicationData.SerializeXml(dataSSI, PreselectedWallDimensioningXML.xmlFileName);
            }


            // Read back after writing, so what the form shows matches the file exactly.
            DataSetSerializationInfo dataSSIP = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (dataSSIP != null)
            {
                if (dataSSIP.Ds.Tables.Count != 0)
                {
                    dgData.DataSource = dataSSIP.Ds.Tables[dataSSIP.DefaultTableName].DefaultView;
                    FillFieldsByConfiguration(dataSSIP.DefaultTableName, dataSSIP);

                    IList<string> dtNames = new List<string>();
                    foreach (DataTable item in dataSSIP.Ds.Tables)
                    {
                        dtNames.Add(item.TableName);
                    }

                    dtNames = dtNames.OrderBy(x => x).ToList();
                    dataTView = dataSSIP.Ds.Tables[dataSSIP.DefaultTableName].DefaultView;
                    dimensionPresetComboBox.DataSource = dtNames;
                    dimensionPresetComboBox.SelectedText = dataSSIP.DefaultTableName;
                    dimensionPresetComboBox.SelectedItem = dataSSIP.DefaultTableName;
                }
                else
                {
                    if (dataSSIP.Ds.Tables.Count == 0)
                    {
                        dataSSIP.DefaultTableName = "";
                        // The file is deleted so that SetDefaultConifguration takes its no-file
                        // branch and starts a fresh file.
                        ApplicationData.DeleteFile(PreselectedWallDimensioningXML.xmlFileName);

                        SetDefaultConifguration();
                        dimensionPresetComboBox.SelectedText = "";
                        dimensionPresetComboBox.SelectedItem = "";
                        // Load runs again with null arguments; it does not use them, and it
                        // rebuilds the combo box and grid from the recreated file.
                        WallDimensioningConfiguration_Load(null, null);
                    }
                }
            }
        }

        /// <summary>
        /// Switching presets rebinds the grid to a freshly read copy of that table, so unsaved grid
        /// edits to the previous preset are dropped. An empty or null selection, or a missing file,
        /// only restyles the grid that is already shown.
        /// </summary>
        private void dimensionPresetComboBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            ComboBox cb = (ComboBox)sender;

            DataTable curDataView = new DataTable();
            DataSetSerializationInfo dataSSI = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (dataSSI != null && !string.IsNullOrEmpty((string)cb.SelectedItem))
            {
                dgData.DataSource = dataSSI.Ds.Tables[(string)cb.SelectedItem].DefaultView;
                FillFieldsByConfiguration((string)cb.SelectedItem, dataSSI);
            }

            SetTableColors();
        }

        /// <summary>
        /// Loads every field for a preset. The four text boxes are filled through unit conversion,
        /// the join flag from the table's Prefix, and the point and opening check boxes by name.
        /// checkBoxFilterSelectingWallsByType, which is not placed on the form, is set by position,
        /// and the three filter check boxes by name.
        /// </summary>
        private void FillFieldsByConfiguration(string configurationName, DataSetSerializationInfo ds)
        {
            tbMeasuringHeight.Text = GetValueAsUnitType(configurationName, ds);
            tbWallSelectingOffset.Text = GetValueAsUnitTypeDepth(configurationName, ds);
            tbWallSelectingWidth.Text = GetValueAsUnitTypeWidth(configurationName, ds);
            textBoxDimensionOffsetFromWall.Text = GetValueAsUnitDimOffset(configurationName, ds);

            // Prefix must hold "True" or "False" as written by CopyPartOfConfiguration;
            // Boolean.Parse throws on anything else.
            checkBoxJoinElementsInSameChain.Checked = Boolean.Parse(ds.Ds.Tables[configurationName].Prefix);
            // Setting this raises checkBoxUserSelectedPoint_CheckedChanged, which enables or
            // disables the offset box to match.
            checkBoxUserSelectedPoint.Checked = GetUserSelectedPoint(configurationName, ds);

            checkBoxMeasureCenter.Checked = GetMeasureOpeningCenter(configurationName, ds);
            checkBoxMeasureSides.Checked = GetMeasureOpeningSides(configurationName, ds);

            int indexofTable = ds.Ds.Tables.IndexOf(configurationName);
            List<FilteringCategoriesAndName> listOfCategories = ds.filteringCategoriesAndName.OrderBy(x => x.name).ToList();

            // Guarded by the list length, so a preset without a positional entry shows this box
            // unchecked.
            checkBoxFilterSelectingWallsByType.Checked = indexofTable < ds.filteringCategories.Count && ds.filteringCategories[indexofTable].structural;

            // filteringCategoriesAndName is passed as a copy sorted by name, so its stored order
            // does not matter here.
            FilteringCategoriesAndName dataArchXlsSettings = Hellper.GetSelectBySettings(configurationName,
                listOfCategories);

            checkBoxFilterByOrentation.Checked = dataArchXlsSettings.architectural;
            checkBoxFilterByFunction.Checked = dataArchXlsSettings.mechanical;
            checkBoxFilterByType.Checked = dataArchXlsSettings.structural;
        }

        /// <summary>
        /// The first entry with the name wins, and when none matches the result is false.
        /// GetMeasureOpeningCenter and GetMeasureOpeningSides below follow the same rule.
        /// </summary>
        private bool GetUserSelectedPoint(string configurationName, DataSetSerializationInfo ds)
        {
            foreach (var bo in ds.userSelectedPoints)
            {
                if (bo.name == configurationName)
                {
                    return bo.userSelectedPoint;
                }
            }

            return false;
        }

        public static bool GetMeasureOpeningCenter(string configurationName, DataSetSerializationInfo ds)
        {
            foreach (MeasureOpeningOptions bo in ds.OpeningMeasureOptions)
            {
                if (bo.Name == configurationName)
                {
                    return bo.MeasureCenter;
                }
            }

            return false;
        }

        public static bool GetMeasureOpeningSides(string configurationName, DataSetSerializationInfo ds)
        {
            foreach (MeasureOpeningOptions bo in ds.OpeningMeasureOptions)
            {
                if (bo.Name == configurationName)
                {
                    return bo.MeasureSides;
                }
            }

            return false;
        }

        /// <summary>
        /// Shows a stored offset in document units, rounded to one decimal: a converted 100.04
        /// becomes 100.0 and shows as "100". Any error, such as an empty list, leaves the box
        /// empty.
        /// </summary>
        private string GetValueAsUnitDimOffset(string name, DataSetSerializationInfo ds)
        {
            try
            {
                SelectWidthAndName selectingWidthAndName = GetByNameWidth(name, ds.dimensionOffsets);

                double val = 0;
                // The stored value is converted with Document_Length_DUT_FromApi, the counterpart
                // of the ToApi call used when saving.
                val = selectingWidthAndName.selectingWidth.Document_Length_DUT_FromApi(uiApp.ActiveUIDocument.Document, -1);

                val = Math.Round(val, 1);

                return val.ToString();
            }
            catch (Exception)
            {
            }

            return "";
        }

        /// <summary>
        /// Returns the first entry with the name, or the list's first entry when none matches, so a
        /// preset without its own entry shows another preset's value. An empty list throws, and the
        /// callers turn that into an empty text box.
        /// </summary>
        private SelectWidthAndName GetByNameWidth(string p,
            List<SelectWidthAndName> fca)
        {
            foreach (SelectWidthAndName filteringCategoriesA in fca)
            {
                if (filteringCategoriesA.name == p)
                {
                    return filteringCategoriesA;
                }
            }

            return
                fca[0];
        }

        /// <summary>
        /// Same lookup and first-entry fallback, for filter entries.
        /// </summary>
        private FilteringCategoriesAndName GetByName(string p, List<FilteringCategoriesAndName> fca)
        {
            foreach (FilteringCategoriesAndName filteringCategoriesAndName in fca)
            {
                if (filteringCategoriesAndName.name == p)
                {
                    return filteringCategoriesAndName;
                }
            }

            return
                fca[0];
        }


        /// <summary>
        /// Reads the measuring height back from DisplayExpression. It is parsed with the current
        /// culture, as it was written, then converted to document units and rounded to one decimal.
        /// A missing table or unparsable text leaves the box empty.
        /// </summary>
        private string GetValueAsUnitType(string p, DataSetSerializationInfo ds)
        {
            try
            {
                int indexofTable = ds.Ds.Tables.IndexOf(p);
                double apiVal = double.Parse(ds.Ds.Tables[p].DisplayExpression);

                double val = 0;
                val = apiVal.Document_Length_DUT_FromApi(uiApp.ActiveUIDocument.Document, -1);

                val = Math.Round(val, 1);

                return val.ToString();
            }
            catch (Exception)
            {
            }

            return "";
        }

        /// <summary>
        /// Same conversion and rounding for the wall selecting offset kept in the table's Namespace
        /// property.
        /// </summary>
        private string GetValueAsUnitTypeDepth(string p, DataSetSerializationInfo ds)
        {
            try
            {
                int indexofTable = ds.Ds.Tables.IndexOf(p);
                double apiVal = double.Parse(ds.Ds.Tables[p].Namespace);

                double val = 0;
                val = apiVal.Document_Length_DUT_FromApi(uiApp.ActiveUIDocument.Document, -1);

                val = Math.Round(val, 1);

                return val.ToString();
            }
            catch (Exception)
            {
            }

            return "";
        }

        /// <summary>
        /// Same conversion for the selectingWidth entry found by name, including GetByNameWidth's
        /// fallback to the first entry.
        /// </summary>
        private string GetValueAsUnitTypeWidth(string name, DataSetSerializationInfo ds)
        {
            try
            {
                SelectWidthAndName selectingWidthAndName = GetByNameWidth(name, ds.selectingWidth);

                double val = 0;
                val = selectingWidthAndName.selectingWidth.Document_Length_DUT_FromApi(uiApp.ActiveUIDocument.Document, -1);

                val = Math.Round(val, 1);

                return val.ToString();
            }
            catch (Exception)
            {
            }

            return "";
        }

        /// <summary>
        /// Saves before storing the bounds. SetDefaultConifguration catches its own errors, so the
        /// bounds are stored even when the save fails.
        /// </summary>
        private void WallDimensioningConfiguration_FormClosing(object sender, FormClosingEventArgs e)
        {
            SetDefaultConifguration();

            locationX = this.Location.X;
            locationY = this.Location.Y;
            formHeight = this.Height;
            formWidth = this.Width;
        }

        /// <summary>
        /// Rejects text that is not a number or is negative by cancelling validation, which keeps
        /// focus in the box. An empty box fails to parse and is rejected too. Parsing uses the
        /// current culture, as do the getters that later save the value.
        /// </summary>
        private void tbMeasuringHeight_Validating(object sender, CancelEventArgs e)
        {
            try
            {
                var num = double.Parse(tbMeasuringHeight.Text);
                if (num < 0)
                {
                    tbMeasuringHeight.BackColor = System.Drawing.Color.Red;
                    e.Cancel = true;
                    MessageBox.Show(Tallenex.Mui.Localization.GetString("messageEnterPositiveNumber"));
                    // Cancel the close event so the precious form does not close
                    return;
                }

                tbMeasuringHeight.BackColor = System.Drawing.Color.White;
            }
            catch (FormatException)
            {
                e.Cancel = true;
                MessageBox.Show(@"You need to enter a positive number");
                // Cancel the close event so the precious form does not close
                return;
            }
        }

        /// <summary>
        /// Same check for the wall selecting offset box, which here also turns red when the text
        /// does not parse.
        /// </summary>
        private void tbWallSelectingOffset_Validating(object sender, CancelEventArgs e)
        {
            try
            {
                var num = double.Parse(tbWallSelectingOffset.Text);
                if (num < 0)
                {
                    tbWallSelectingOffset.BackColor = System.Drawing.Color.Red;
                    e.Cancel = true;
                    MessageBox.Show(Tallenex.Mui.Localization.GetString("messageEnterPositiveNumber"));
                    // Cancel the close event so the precious form does not close
                    return;
                }

                tbWallSelectingOffset.BackColor = System.Drawing.Color.White;
            }
            catch (FormatException)
            {
                tbWallSelectingOffset.BackColor = System.Drawing.Color.Red;

                e.Cancel = true;
                MessageBox.Show(@"You need to enter a positive number");
                return;
            }
        }

        private void checkBox1_CheckedChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Rename removes the old preset and stores the shown grid and the current fields under the
        /// new name, so unsaved edits are saved as part of the rename. A name already in the file
        /// only shows a warning and changes nothing.
        /// </summary>
        private void buttonRename_Click(object sender, EventArgs e)
        {
            string oldpressetName = dimensionPresetComboBox.SelectedItem as string;

            string pressetName = GetPressetName(Tallenex.Mui.Localization.GetString("buttonRename"));

            if (pressetName == "")
                return;

            bool joinDimensionedElements = checkBoxJoinElementsInSameChain.Checked;

            // A copy under the new name, taken before the file is read, so it carries the grid as
            // currently shown.
            DataTable dtt = ((DataView)dgData.DataSource).Table.Copy();
            dtt.TableName = pressetName;
            dtt.AcceptChanges();

            DataSetSerializationInfo ds =
                (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (ds != null)
            {
                if (!ds.Ds.Tables.Contains(pressetName))
                {
                    DataTable dataTable = ds.Ds.Tables[oldpressetName];
                    // The default follows the preset to its new name; this is set before the old
                    // entries are removed.
                    if (ds.DefaultTableName == oldpressetName)
                    {
                        ds.DefaultTableName = pressetName;
                    }

                    // The old name must still be a table in the file at this point, since
                    // RemoveConfiguration finds the positional entries by that table's index.
                    RemoveConfiguration(ds, oldpressetName);

                    CopyPartOfConfiguration(dtt);
                    DataTable dataTableToAdd = dtt.Copy();
                    ds.Ds.Tables.Add(dataTableToAdd);

                    //do with others too:
                    CopyOtherPartOfConfiguration(pressetName, ds);

                    ApplicationData.SerializeXml(ds, PreselectedWallDimensioningXML.xmlFileName);

                    RefreshConfigurationComboBox(pressetName);
                }
                else
                {
                    string v = Tallenex.Mui.Localization.GetString("messagePreselectedSettingExists");
                    string s = Tallenex.Mui.Localization.GetString("messageBoxCaptionMessage");
                    MessageBox.Show(v, s, MessageBoxButtons.OK,
                        MessageBoxIcon.Warning,
                        MessageBoxDefaultButton.Button1);
                }
            }
        }

        /// <summary>
        /// Reloads the file, binds the named preset, fills the fields and rebuilds the sorted name
        /// list with that preset selected. It then enables the preset buttons, which are disabled
        /// after the last preset is deleted.
        /// </summary>
        private void RefreshConfigurationComboBox(string selectedConfiguration)
        {
            DataSetSerializationInfo dataSSI = (DataSetSerializationInfo)AppDomainUtils.ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);
            if (dataSSI != null)
            {
                dgData.DataSource = dataSSI.Ds.Tables[selectedConfiguration].DefaultView;
                dataTView = dataSSI.Ds.Tables[selectedConfiguration].DefaultView;

                FillFieldsByConfiguration(selectedConfiguration, dataSSI);

                IList<string> dtNames = new List<string>();
                foreach (DataTable item in dataSSI.Ds.Tables)
                {
                    dtNames.Add(item.TableName);
                }

                dtNames = dtNames.OrderBy(x => x).ToList();

                dimensionPresetComboBox.DataSource = dtNames;
                dimensionPresetComboBox.SelectedText = selectedConfiguration;
                dimensionPresetComboBox.SelectedItem = selectedConfiguration;
            }

            buttonRename.Enabled = true;
            buttonDelete.Enabled = true;
            buttonDefault.Enabled = true;
        }

        /// <summary>
        /// Same validation as the other number boxes; here both a negative value and unparsable
        /// text turn the box red.
        /// </summary>
        private void tbWallSelectingWidth_Validating(object sender, CancelEventArgs e)
        {
            try
            {
                var num = double.Parse(tbWallSelectingWidth.Text);
                if (num < 0)
                {
                    tbWallSelectingWidth.BackColor = System.Drawing.Color.Red;
                    e.Cancel = true;
                    MessageBox.Show(Tallenex.Mui.Localization.GetString("messageEnterPositiveNumber"));
                    // Cancel the close event so the precious form does not close
                    return;
                }

                tbWallSelectingWidth.BackColor = System.Drawing.Color.White;
            }
            catch (FormatException exception)
            {
                tbWallSelectingWidth.BackColor = System.Drawing.Color.Red;
                e.Cancel = true;
                MessageBox.Show(Tallenex.Mui.Localization.GetString("messageEnterPositiveNumber"));
            }
        }

        private void WallDimensioningConfiguration_HelpRequested(object sender, HelpEventArgs hlpevent)
        {
        }

        /// <summary>
        /// F1 handler: opens the help address from the component parameter when one is set, and a
        /// fixed address otherwise.
        /// </summary>
        public void OpenHelp(object sender, HelpEventArgs hlpevent)
        {
            if (CurrentComponent.Component.Parameters.GetValue("EHelpUrl") != null)
                HttpLinkLauncher.OpenLink(CurrentComponent.Component.Parameters.GetValue("EHelpUrl"));
            else
                HttpLinkLauncher.OpenLink(
                    "http://www.dimensions-help.example/Quick-Dimensions-E-Help-001/");
        }

        /// <summary>
        /// Same positive-number check for the offset from the wall finish. An empty box fails the
        /// parse and cannot be left.
        /// </summary>
        private void textBoxDimensionOffsetFromWall_Validating(object sender, CancelEventArgs e)
        {
            try
            {
                var num = double.Parse(textBoxDimensionOffsetFromWall.Text);
                if (num < 0)
                {
                    textBoxDimensionOffsetFromWall.BackColor = System.Drawing.Color.Red;
                    e.Cancel = true;
                    MessageBox.Show(Tallenex.Mui.Localization.GetString("messageEnterPositiveNumber"));
                    // Cancel the close event so the precious form does not close
                    return;
                }

                textBoxDimensionOffsetFromWall.BackColor = System.Drawing.Color.White;
            }
            catch (FormatException exception)
            {
                textBoxDimensionOffsetFromWall.BackColor = System.Drawing.Color.Red;
                e.Cancel = true;
                MessageBox.Show(Tallenex.Mui.Localization.GetString("messageEnterPositiveNumber"));
                // Cancel the close event so the precious form does not close
            }
        }

        /// <summary>
        /// While a user-selected point is on, the typed offset cannot be edited. Its current text
        /// is still read and saved with the preset by CopyOtherPartOfConfiguration.
        /// </summary>
        private void checkBoxUserSelectedPoint_CheckedChanged(object sender, EventArgs e)
        {
            if (checkBoxUserSelectedPoint.Checked)
            {
                textBoxDimensionOffsetFromWall.Enabled = false;
            }
            else
            {
                textBoxDimensionOffsetFromWall.Enabled = true;
            }
        }
    }
}
