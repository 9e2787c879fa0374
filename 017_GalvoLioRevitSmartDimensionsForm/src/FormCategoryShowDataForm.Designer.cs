namespace GalvoLio.Revit.SmartDimensions.Forms
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Data;
    using System.Drawing;
    using System.Linq;
    using System.Windows.Forms;
    using Autodesk.Revit.UI;
    using GalvoLio.Revit.Extentions.Common.Controls;
    using GalvoLio.Common.UI;
    using GalvoLio.Utilities.AppDomainUtils;
    using Tallenex.Mui;

    public partial class FormCategoryShowDataForm : Form
    {
        private void dgData_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            DataGridViewCellStyle dataGridViewCellStyleEnabled = new DataGridViewCellStyle();
            dataGridViewCellStyleEnabled.BackColor = Color.White;
            dataGridViewCellStyleEnabled.Alignment = DataGridViewContentAlignment.MiddleCenter;
            DataGridViewCellStyle dataGridViewCellStyleDisabled = new DataGridViewCellStyle();
            dataGridViewCellStyleDisabled.BackColor = Color.LightGray;
            dataGridViewCellStyleDisabled.Alignment = DataGridViewContentAlignment.MiddleCenter;
            DataGridViewCellStyle dataGridViewCellStyleAlwaysFalse = new DataGridViewCellStyle();

            dataGridViewCellStyleAlwaysFalse.BackColor = this.BackColor;
            dataGridViewCellStyleAlwaysFalse.Alignment = DataGridViewContentAlignment.MiddleCenter;

            bool enabled = false;

            int categoryId = 0;

            bool isOnlyCenterLine = false;
            bool isNoCenterLine = false;
            try
            {
                enabled = (bool)this.dgData[2, e.RowIndex].Value;
                categoryId = (int)this.dgData[0, e.RowIndex].Value;
            }
            catch (Exception ex)
            {
            }

            if (IsCategoryOnlyCenterLine(categoryId))
            {
                isOnlyCenterLine = true;
            }

            if (IsCategoryNoCenterLine(categoryId))
            {
                isNoCenterLine = true;
            }

            if (e.ColumnIndex == 2)
            {
                if (enabled)
                {
                    if (isOnlyCenterLine)
                    {
                        this.dgData[3, e.RowIndex].Value = false;
                        this.dgData[4, e.RowIndex].Value = false;
                        this.dgData[5, e.RowIndex].Value = true;
                        this.dgData[3, e.RowIndex].ReadOnly = true;
                        this.dgData[4, e.RowIndex].ReadOnly = true;
                        this.dgData[3, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                        this.dgData[4, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                        this.dgData[5, e.RowIndex].ReadOnly = false;
                        this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                    }
                    else if (isNoCenterLine)
                    {
                        this.dgData[3, e.RowIndex].Value = false;
                        this.dgData[4, e.RowIndex].Value = true;
                        this.dgData[5, e.RowIndex].Value = false;
                        this.dgData[3, e.RowIndex].ReadOnly = false;
                        this.dgData[4, e.RowIndex].ReadOnly = false;
                        this.dgData[5, e.RowIndex].ReadOnly = true;
                        this.dgData[3, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                        this.dgData[4, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                        this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                    }
                    else
                    {
                        this.dgData[3, e.RowIndex].Value = false;
                        this.dgData[4, e.RowIndex].Value = true;
                        this.dgData[5, e.RowIndex].Value = false;
                        this.dgData[3, e.RowIndex].ReadOnly = false;
                        this.dgData[4, e.RowIndex].ReadOnly = false;
                        this.dgData[5, e.RowIndex].ReadOnly = false;
                        this.dgData[3, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                        this.dgData[4, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                        this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                    }
                }
                else
                {
                    this.dgData[3, e.RowIndex].Value = false;
                    this.dgData[4, e.RowIndex].Value = false;
                    this.dgData[5, e.RowIndex].Value = false;
                    this.dgData[3, e.RowIndex].ReadOnly = true;
                    this.dgData[4, e.RowIndex].ReadOnly = true;
                    this.dgData[5, e.RowIndex].ReadOnly = true;
                    this.dgData[3, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                    this.dgData[4, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                    this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                }
            }

            if (e.ColumnIndex == 5)
            {
                bool isOnlyCenter = false;
                try
                {
                    isOnlyCenter = (bool)this.dgData[5, e.RowIndex].Value;
                }
                catch (Exception ex)
                {
                }

                if (isOnlyCenter)
                {
                    if (isOnlyCenterLine)
                    {
                        this.dgData[3, e.RowIndex].Value = false;
                        this.dgData[4, e.RowIndex].Value = false;
                        this.dgData[3, e.RowIndex].ReadOnly = true;
                        this.dgData[4, e.RowIndex].ReadOnly = true;
                        this.dgData[3, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                        this.dgData[4, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                        this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                        this.dgData[5, e.RowIndex].ReadOnly = false;
                        this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                    }
                    else
                    {
                        this.dgData[3, e.RowIndex].Value = false;
                        this.dgData[4, e.RowIndex].Value = false;
                        this.dgData[3, e.RowIndex].ReadOnly = false;
                        this.dgData[4, e.RowIndex].ReadOnly = false;
                        this.dgData[3, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                        this.dgData[4, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                        this.dgData[5, e.RowIndex].ReadOnly = false;
                        this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                    }
                }
                else if (isOnlyCenterLine)
                {
                    if (enabled)
                    {
                        this.dgData[2, e.RowIndex].Value = false;
                        this.dgData[3, e.RowIndex].Value = false;
                        this.dgData[4, e.RowIndex].Value = false;
                        this.dgData[3, e.RowIndex].ReadOnly = true;
                        this.dgData[4, e.RowIndex].ReadOnly = true;
                        this.dgData[5, e.RowIndex].ReadOnly = true;
                        this.dgData[3, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                        this.dgData[4, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                        this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                    }
                }
                else
                {
                    if ((!(bool)this.dgData[3, e.RowIndex].Value && !(bool)this.dgData[4, e.RowIndex].Value))
                    {
                        if (enabled)
                        {
                            this.dgData[4, e.RowIndex].Value = true;
                            this.dgData[3, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                            this.dgData[4, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                            this.dgData[3, e.RowIndex].ReadOnly = false;
                            this.dgData[4, e.RowIndex].ReadOnly = false;
                            this.dgData[5, e.RowIndex].ReadOnly = false;
                            if (!isNoCenterLine)
                            {
                                this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                            }
                            else
                            {
                                this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                                this.dgData[5, e.RowIndex].ReadOnly = true;
                            }
                        }
                    }
                    else
                    {
                        if (enabled)
                        {
                            this.dgData[3, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                            this.dgData[4, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                            this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                            this.dgData[3, e.RowIndex].ReadOnly = false;
                            this.dgData[4, e.RowIndex].ReadOnly = false;
                            this.dgData[5, e.RowIndex].ReadOnly = false;
                        }
                    }
                }
            }

            if (e.ColumnIndex == 4)
            {
                bool areNumbersPoints = false;
                try
                {
                    areNumbersPoints = (bool)this.dgData[4, e.RowIndex].Value;
                }
                catch (Exception ex)
                {
                }
                if (areNumbersPoints)
                {
                    if (isNoCenterLine)
                    {
                        this.dgData[5, e.RowIndex].Value = false;
                        this.dgData[5, e.RowIndex].ReadOnly = true;
                        this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                    }
                    else
                    {
                        this.dgData[5, e.RowIndex].Value = false;
                        this.dgData[5, e.RowIndex].ReadOnly = false;
                        this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                    }
                }
                else
                {
                    if (isNoCenterLine)
                    {
                        this.dgData[4, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                        this.dgData[2, e.RowIndex].Value = false;
                        this.dgData[3, e.RowIndex].Value = false;
                        this.dgData[3, e.RowIndex].ReadOnly = true;
                        this.dgData[3, e.RowIndex].Style = dataGridViewCellStyleAlwaysFalse;
                    }
                    else
                    {
                        this.dgData[5, e.RowIndex].Value = true;
                        this.dgData[5, e.RowIndex].ReadOnly = false;
                        this.dgData[5, e.RowIndex].Style = dataGridViewCellStyleEnabled;
                    }
                }
            }

            DataGridViewSelectionMode selectionMode = this.dgData.SelectionMode;
            dgData.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            dgData.SelectionMode = selectionMode;
        }

        private void btCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void dgData_SelectionChanged(object sender, EventArgs e)
        {
            if (dgData.SelectionMode == DataGridViewSelectionMode.FullRowSelect)
            {
                SetStatistics();
            }
        }

        private void dgData_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
        }

        private void button2_Click(object sender, EventArgs e)
        {
            string tableName = "";
            FormGetValue formGetValue = new FormGetValue(Tallenex.Mui.Localization.GetString("globalCaptionSaveConfiguration"), typeof(String));
            formGetValue.labelValue.Text = Tallenex.Mui.Localization.GetString("globalCaptionEnterConfigName");
            formGetValue.ShowDialog();
            if (formGetValue.DialogResult == DialogResult.OK)
            {
                tableName = formGetValue.ReturnValue;
            }
            else
            {
                return ;
            }

            if (tableName == "")
            {
                return;
            }

            DataTable data = ((DataView)this.dgData.DataSource).Table.Copy();
            data.TableName = tableName;
            data.AcceptChanges();
            DataSetSerializationInfo dataSSIAuto = DataSetSerializationInfo.GetPersited();
            if (dataSSIAuto != null)
            {

                if (!dataSSIAuto.Ds.Tables.Contains(data.TableName))
                {
             
                    data.DisplayExpression = checkBoxKilnoti.Checked.ToString();
                    dataSSIAuto.Ds.Tables.Add(data.Copy());
                    dataSSIAuto.Kilnoti = checkBoxKilnoti.Checked;
                    dataSSIAuto.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
                    dataSSIAuto.filteringCategories.Add(GetCategoriesFilter());
                    dataSSIAuto.Persist();
                }
                else
                {
                    foreach (DataTable tab in dataSSIAuto.Ds.Tables)
                    {
                        if (tab.TableName == data.TableName)
                        {
                            int index = dataSSIAuto.Ds.Tables.IndexOf(tab);
                            dataSSIAuto.RemoveAtIndex(index, tab);
                            break;
                        }
                    }

                    data.DisplayExpression = checkBoxKilnoti.Checked.ToString();
                    dataSSIAuto.Ds.Tables.Add(data.Copy());
                    dataSSIAuto.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
                    dataSSIAuto.filteringCategories.Add(GetCategoriesFilter());
                    dataSSIAuto.Kilnoti = checkBoxKilnoti.Checked;
                    dataSSIAuto.Persist();
                }
            }
            else
            {
                DataSet newDs = new DataSet();
                data.DisplayExpression = checkBoxKilnoti.Checked.ToString();
                newDs.Tables.Add(data);
                DataSetSerializationInfo dataSSI = new DataSetSerializationInfo(newDs, data.TableName);
                dataSSI.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
                dataSSI.filteringCategories.Add(GetCategoriesFilter());
                dataSSI.Kilnoti = checkBoxKilnoti.Checked;
                dataSSI.Persist();
            }

            dataSSIAuto = DataSetSerializationInfo.GetPersited();
            if (dataSSIAuto != null)
            {
                this.dgData.DataSource = dataSSIAuto.Ds.Tables[tableName].DefaultView;
                this.dataTView = dataSSIAuto.Ds.Tables[tableName].DefaultView;
                IList<String> tabs = new List<String>();
                foreach (DataTable tab in dataSSIAuto.Ds.Tables)
                {
                    tabs.Add(tab.TableName);
                }

                tabs = tabs.OrderBy(x => x).ToList();

                dimensionPresetComboBox.DataSource = tabs;
                dimensionPresetComboBox.SelectedText = tableName;
                this.dimensionPresetComboBox.SelectedItem = tableName;
                this.dimensionPresetComboBox.BindingContext = this.BindingContext;
            }

            this.buttonRename.Enabled = true;
            this.buttonDelete.Enabled = true;
            ProcessDimensioningSettingTable();
        }

        private FilteringCategories GetCategoriesFilter()
        {
            return new FilteringCategories(this.checkBoxArchitectural.Checked,
                                           this.checkBoxMechanical.Checked,
                                           this.checkBoxStructural.Checked);
        }

        private void btDefault_Click(object sender, EventArgs e)
        {
            DataTable data = ((DataView)this.dgData.DataSource).Table.Copy();
            data.TableName = (String)dimensionPresetComboBox.SelectedItem;
            data.AcceptChanges();
            DataSetSerializationInfo dataSSIAuto = DataSetSerializationInfo.GetPersited();
            if (dataSSIAuto != null && dataSSIAuto.Ds.Tables.Count != 0)
            {
                if (!dataSSIAuto.Ds.Tables.Contains(data.TableName))
                {
                    data.DisplayExpression = checkBoxKilnoti.Checked.ToString();
                    dataSSIAuto.Ds.Tables.Add(data);
                    DataSetSerializationInfo dataSSI = dataSSIAuto;
                    dataSSI.DefaultTableName = data.TableName;
                    dataSSI.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
                    dataSSI.filteringCategories.Add(GetCategoriesFilter());
                    dataSSI.Kilnoti = checkBoxKilnoti.Checked;
                    dataSSI.Persist();
                }
                else
                {
                    foreach (DataTable tab in dataSSIAuto.Ds.Tables)
                    {
                        if (tab.TableName == data.TableName)
                        {
                            int index = dataSSIAuto.Ds.Tables.IndexOf(tab);
                            dataSSIAuto.RemoveAtIndex(index, tab);
                            break;
                        }
                    }
                   
                    data.DisplayExpression = checkBoxKilnoti.Checked.ToString();
                    dataSSIAuto.Ds.Tables.Add(data);
                    dataSSIAuto.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
                    dataSSIAuto.filteringCategories.Add(GetCategoriesFilter());
                    dataSSIAuto.DefaultTableName = data.TableName;
                    dataSSIAuto.Persist();
                }

            }
        }

        private void SetDefaultConifguration()
        {
            try
            {
                DataView data = ((DataView)this.dgData.DataSource);
                data.Table.AcceptChanges();
                DataTable table = data.Table.Copy();
                table.TableName = (String)dimensionPresetComboBox.SelectedItem;
                table.AcceptChanges();
                DataSetSerializationInfo dataSSIAuto = DataSetSerializationInfo.GetPersited();
                if (dataSSIAuto != null && dataSSIAuto.Ds.Tables.Count != 0)
                {
                    if (!dataSSIAuto.Ds.Tables.Contains(table.TableName))
                    {
                        table.DisplayExpression = checkBoxKilnoti.Checked.ToString();
                        dataSSIAuto.Ds.Tables.Add(table);
                        DataSetSerializationInfo dataSSI = dataSSIAuto;
                        dataSSI.DefaultTableName = table.TableName;
                        dataSSI.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
                        dataSSI.filteringCategories.Add(GetCategoriesFilter());
                        dataSSI.Kilnoti = checkBoxKilnoti.Checked;
                        dataSSI.Persist();
                    }
                    else
                    {
                        foreach (DataTable tab in dataSSIAuto.Ds.Tables)
                        {
                            if (tab.TableName == table.TableName)
                            {
                                int index = dataSSIAuto.Ds.Tables.IndexOf(tab);
                                dataSSIAuto.RemoveAtIndex(index, tab);
                                break;
                            }
                        }
                        table.DisplayExpression = checkBoxKilnoti.Checked.ToString();
                        dataSSIAuto.Ds.Tables.Add(table);
                        dataSSIAuto.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
                        dataSSIAuto.filteringCategories.Add(GetCategoriesFilter());
                        dataSSIAuto.DefaultTableName = table.TableName;
                        dataSSIAuto.Persist();
                    }

                }
            }
            catch (Exception ex)
            {
            }
        }

        private void FormShowData_Load(object sender, EventArgs e)
        {
            SetPosition();
            DataSetSerializationInfo dataSSIAuto = DataSetSerializationInfo.GetPersited();
            if (dataSSIAuto != null)
            {
                if (dataSSIAuto.Ds.Tables.Count > 0)
                {
                    this.dgData.DataSource = dataSSIAuto.Ds.Tables[dataSSIAuto.DefaultTableName].DefaultView;
                    IList<String> tabs = new List<String>();
                    foreach (DataTable tab in dataSSIAuto.Ds.Tables)
                    {
                        tabs.Add(tab.TableName);
                    }

                    tabs = tabs.OrderBy(x => x).ToList();
                    this.dataTView = dataSSIAuto.Ds.Tables[dataSSIAuto.DefaultTableName].DefaultView;
                    dimensionPresetComboBox.DataSource = tabs;
                    dimensionPresetComboBox.SelectedText = dataSSIAuto.DefaultTableName;
                    this.dimensionPresetComboBox.SelectedItem = dataSSIAuto.DefaultTableName;
                    this.dimensionPresetComboBox.BindingContext = this.BindingContext;
                }
            }
            else
            {
                InitalizeDefaultConfiguration();
                this.buttonRename.Enabled = false;
                this.buttonDelete.Enabled = false;
            }

            Refresh();
            if (dataSSIAuto != null)
            {
                if (dataSSIAuto.Ds.Tables.Count > 0)
                {
                    this.dgData.DataSource = dataSSIAuto.Ds.Tables[dataSSIAuto.DefaultTableName].DefaultView;
                    IList<String> tabs = new List<String>();
                    foreach (DataTable tab in dataSSIAuto.Ds.Tables)
                    {
                        tabs.Add(tab.TableName);
                    }

                    tabs = tabs.OrderBy(x => x).ToList();
                    this.dataTView = dataSSIAuto.Ds.Tables[dataSSIAuto.DefaultTableName].DefaultView;
                    dimensionPresetComboBox.DataSource = tabs;
                    dimensionPresetComboBox.SelectedText = dataSSIAuto.DefaultTableName;
                    this.dimensionPresetComboBox.SelectedItem = dataSSIAuto.DefaultTableName;
                    this.dimensionPresetComboBox.BindingContext = this.BindingContext;
                }
            }

            DimensionCategorysList list = new DimensionCategorysList();
            this.architecturalCategories = list.GetArchitecturalcategoriesList();
            this.mechanicalCategories = list.GetMechanicalCategoriesList();
            this.structuralCategories = list.GetStructuralCategoriesList();
            this.commonCategories = list.GetCommoncategoriesList();
            ProccesCategoryHiding();
            ProcessDimensioningSettingTable();

            if (this.checkBoxOneDimensionLine.Checked)
            {
                this.dgData.Columns[3].Visible = false;
            }
            else
            {
                this.dgData.Columns[3].Visible = true;
            }


            DataGridViewSelectionMode selectionMode = this.dgData.SelectionMode;
            this.dgData.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            this.dgData.Refresh();
            this.dgData.SelectionMode = selectionMode;

            if (ConfigAppDomain.IsWoodFramingCltOrSmartDocumentation())
            {
                ConfigurabelFormSettingsAutomatic.BindFormSettingsToFile(this, "FormCategoryShowData.xml");
            }
        }

        private void ProcessDimensioningSettingTable()
        {
            DataView data1 = ((DataView)this.dgData.DataSource);
            DataTable table = data1.Table;
            DataGridViewCellStyle dataGridViewCellStyleEnabled = new DataGridViewCellStyle();
            dataGridViewCellStyleEnabled.BackColor = Color.White;
            dataGridViewCellStyleEnabled.Alignment = DataGridViewContentAlignment.MiddleCenter;
            DataGridViewCellStyle dataGridViewCellStyleDisabled = new DataGridViewCellStyle();
            dataGridViewCellStyleDisabled.BackColor = Color.LightGray;
            dataGridViewCellStyleDisabled.Alignment = DataGridViewContentAlignment.MiddleCenter;

            DataGridViewCellStyle dataGridViewCellStyleAlwaysFalse = new DataGridViewCellStyle();

            dataGridViewCellStyleAlwaysFalse.BackColor = this.BackColor;
            dataGridViewCellStyleAlwaysFalse.Alignment = DataGridViewContentAlignment.MiddleCenter;

            foreach (DataGridViewRow row in this.dgData.Rows)
            {
                bool enabled = false;
                int categoryId = 0;

                bool isOnlyCenterLine = false;
                bool isNoCenterLine = false;
                try
                {
                    enabled = (bool)this.dgData[2, row.Index].Value;
                    categoryId = (int)this.dgData[0, row.Index].Value;
                }
                catch (Exception ex)
                {
                }

                if (IsCategoryOnlyCenterLine(categoryId))
                {
                    isOnlyCenterLine = true;
                }

                if (IsCategoryNoCenterLine(categoryId))
                {
                    isNoCenterLine = true;
                }

                if (enabled)
                {
                    if (isOnlyCenterLine)
                    {
                        this.dgData[3, row.Index].Value = false;
                        this.dgData[4, row.Index].Value = false;
                        this.dgData[5, row.Index].Value = true;
                        this.dgData[3, row.Index].ReadOnly = true;
                        this.dgData[4, row.Index].ReadOnly = true;
                        this.dgData[3, row.Index].Style = dataGridViewCellStyleAlwaysFalse;
                        this.dgData[4, row.Index].Style = dataGridViewCellStyleAlwaysFalse;
                        this.dgData[5, row.Index].ReadOnly = false;
                        this.dgData[5, row.Index].Style = dataGridViewCellStyleEnabled;
                    }
                    else if (isNoCenterLine)
                    {
                        this.dgData[3, row.Index].Value = false;
                        this.dgData[4, row.Index].Value = true;
                        this.dgData[5, row.Index].Value = false;
                        this.dgData[3, row.Index].ReadOnly = false;
                        this.dgData[4, row.Index].ReadOnly = false;
                        this.dgData[5, row.Index].ReadOnly = true;
                        this.dgData[3, row.Index].Style = dataGridViewCellStyleEnabled;
                        this.dgData[4, row.Index].Style = dataGridViewCellStyleEnabled;
                        this.dgData[5, row.Index].Style = dataGridViewCellStyleAlwaysFalse;
                    }
                    else
                    {
                        if ((!(bool)this.dgData[5, row.Index].Value))
                        {
                            this.dgData[3, row.Index].Value = false;
                            this.dgData[4, row.Index].Value = true;
                            this.dgData[5, row.Index].Value = false;
                            this.dgData[3, row.Index].ReadOnly = false;
                            this.dgData[4, row.Index].ReadOnly = false;
                            this.dgData[5, row.Index].ReadOnly = false;
                            this.dgData[3, row.Index].Style = dataGridViewCellStyleEnabled;
                            this.dgData[4, row.Index].Style = dataGridViewCellStyleEnabled;
                            this.dgData[5, row.Index].Style = dataGridViewCellStyleEnabled;
                        }
                        else
                        {
                            this.dgData[3, row.Index].Value = false;
                            this.dgData[4, row.Index].Value = false;
                            this.dgData[3, row.Index].ReadOnly = true;
                            this.dgData[4, row.Index].ReadOnly = false;
                            this.dgData[3, row.Index].Style = dataGridViewCellStyleAlwaysFalse;
                            this.dgData[4, row.Index].Style = dataGridViewCellStyleEnabled;
                        }
                        
                    }
                }
                else
                {
                    this.dgData[3, row.Index].Value = false;
                    this.dgData[4, row.Index].Value = false;
                    this.dgData[5, row.Index].Value = false;
                    this.dgData[3, row.Index].ReadOnly = true;
                    this.dgData[4, row.Index].ReadOnly = true;
                    this.dgData[5, row.Index].ReadOnly = true;
                    this.dgData[3, row.Index].Style = dataGridViewCellStyleAlwaysFalse;
                    this.dgData[4, row.Index].Style = dataGridViewCellStyleAlwaysFalse;
                    this.dgData[5, row.Index].Style = dataGridViewCellStyleAlwaysFalse;
                }
            }

            DataGridViewSelectionMode selectionMode = this.dgData.SelectionMode;
            dgData.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            dgData.SelectionMode = selectionMode;
        }

        private void btOK_Click(object sender, EventArgs e)
        {
            DataTable data = ((DataView)this.dgData.DataSource).Table.Copy();
            data.TableName = (String)dimensionPresetComboBox.SelectedItem;
            data.DisplayExpression = checkBoxKilnoti.Checked.ToString();
            data.AcceptChanges();
            DataSetSerializationInfo dataSSIAuto = DataSetSerializationInfo.GetPersited();
            try
            {
                if (dataSSIAuto != null)
                {
                    if (!dataSSIAuto.Ds.Tables.Contains(data.TableName))
                    {
                        var copy = data.Copy();
                        dataSSIAuto.Ds.Tables.Add(copy);
                        var indx = dataSSIAuto.Ds.Tables.IndexOf(copy);
                        dataSSIAuto.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
                        dataSSIAuto.filteringCategories.Add(GetCategoriesFilter());
                        dataSSIAuto.Kilnoti = checkBoxKilnoti.Checked;
                        dataSSIAuto.DefaultTableName = data.TableName;
                    }
                    else
                    {
                        foreach (DataTable tab in dataSSIAuto.Ds.Tables)
                        {
                            if (tab.TableName == data.TableName)
                            {
                                int index = dataSSIAuto.Ds.Tables.IndexOf(tab);
                                dataSSIAuto.RemoveAtIndex(index, tab);
                                break;
                            }

                        }
                        var copy = data.Copy();
                        dataSSIAuto.Ds.Tables.Add(copy);
                        var indx = dataSSIAuto.Ds.Tables.IndexOf(copy);
                        dataSSIAuto.oneDimensionLine.Add(checkBoxOneDimensionLine.Checked);
                        dataSSIAuto.filteringCategories.Add(GetCategoriesFilter());
                        dataSSIAuto.Kilnoti = checkBoxKilnoti.Checked;
                        dataSSIAuto.DefaultTableName = data.TableName;
                    }
                }
            }
            catch
            {

            }
            this.dataSSIAuto = dataSSIAuto;
            this.ExitCode = "autoSelect";
            DialogResult = DialogResult.OK;
            Close();
        }

        public void SetCbKiltontiByViewType()
        {
            Autodesk.Revit.DB.View view = this._uiApp.ActiveUIDocument.ActiveView;
            if (view.ViewType != Autodesk.Revit.DB.ViewType.Section)
            {
                this.checkBoxKilnoti.Checked = true;
            }
            Autodesk.Revit.DB.ViewType viewType = view.ViewType;
        }

        private void cbArchitectural_CheckedChanged(object sender, EventArgs e)
        {
            ProccesCategoryHiding();
            ProcessDimensioningSettingTable();
        }

        private void ProccesCategoryHiding()
        {

            String b = FormatRowFilter(this.architecturalCategories);
            String nb = FormatRowFilterInverted(this.architecturalCategories);

            String c = FormatRowFilter(this.mechanicalCategories);
            String nc = FormatRowFilterInverted(this.mechanicalCategories);

            String s = FormatRowFilter(this.structuralCategories);
            String ns = FormatRowFilterInverted(this.structuralCategories);

            String common = FormatRowFilter(this.commonCategories);

            String filterQuery = String.Empty;

            filterQuery += common;

            if (checkBoxArchitectural.Checked)
            {
                if (filterQuery.Length == 0)
                {
                    filterQuery += b;
                }
                else
                {
                    filterQuery += " OR " + b;
                }
            }

            if (checkBoxStructural.Checked)
            {
                if (filterQuery.Length == 0)
                {
                    filterQuery += s;
                }
                else
                {
                    filterQuery += " OR " + s;
                }
            }

            if (checkBoxMechanical.Checked)
            {
                if (filterQuery.Length == 0)
                {
                    filterQuery += c;
                }
                else
                {
                    filterQuery += " OR " + c;
                }
            }

            DataView data1 = ((DataView)this.dgData.DataSource);
            data1.RowFilter = "";
            data1.RowFilter = filterQuery;

            this.dgData.DataSource = data1;
            this.dgData.Columns[0].Visible = false;
        }

        private void HideCategoriesInDataTable(List<long> categoryList)
        {
            string filterQuery = FormatRowFilterInverted(categoryList);
            if (this.dgData.DataSource != null && this.dgData.DataSource is DataView)
            {
                DataView dataview = ((DataView)this.dgData.DataSource);
                dataview.RowFilter = filterQuery;
                this.dgData.DataSource = dataview;
            }
        }

        private void ShowCategoriesInDataTable(List<long> categoryList)
        {
            string filterQuery = FormatRowFilter(categoryList);
            if (this.dgData.DataSource != null && this.dgData.DataSource is DataView)
            {
                DataView dataview = ((DataView)this.dgData.DataSource);
                dataview.RowFilter = filterQuery;
                this.dgData.DataSource = dataview;
            }
        }

        private String FormatRowFilter(List<long> categoryList)
        {
            String result = "";

            int maxNumber = categoryList.Count - 1;
            for (int i = 0; i < categoryList.Count; i++)
            {
                result += "CategoryID = '" + categoryList[i] + "'";
                if (i != maxNumber)
                    result += " OR ";
            }
            return result;
        }

        private String FormatRowFilterInverted(List<long> categoryList)
        {
            String result = "";

            int maxNumber = categoryList.Count - 1;
            for (int i = 0; i < categoryList.Count; i++)
            {
                result += "CategoryID <> '" + categoryList[i] + "'";
                if (i != maxNumber)
                    result += " OR ";
            }
            return result;
        }

        private void cbStructural_CheckedChanged(object sender, EventArgs e)
        {
            ProccesCategoryHiding();
            ProcessDimensioningSettingTable();
        }

        private void cbMechanical_CheckedChanged(object sender, EventArgs e)
        {
            ProccesCategoryHiding();
            ProcessDimensioningSettingTable();
        }

        private void cbOneDimensionLine_CheckedChanged(object sender, EventArgs e)
        {
            if (this.checkBoxOneDimensionLine.Checked)
            {
                this.dgData.Columns[3].Visible = false;
            }
            else
            {
                this.dgData.Columns[3].Visible = true;
            }
        }

        private void dgData_Sorted(object sender, EventArgs e)
        {
            ProcessDimensioningSettingTable();
        }

        private String GetPressetName()
        {
            FormGetValue formGetValue = new FormGetValue(
                Tallenex.Mui.Localization.GetString("buttonRename"),
                typeof(String));

            formGetValue.labelValue.Text = Tallenex.Mui.Localization.GetString("globalCaptionEnterConfigName");
            formGetValue.ShowDialog();
            if (formGetValue.DialogResult == DialogResult.OK)
            {
                return formGetValue.ReturnValue;
            }
            else
            {
                return "";
            }
        }
    }
}
