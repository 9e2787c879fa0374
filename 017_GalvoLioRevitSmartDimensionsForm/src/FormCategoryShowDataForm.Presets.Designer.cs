namespace GalvoLio.Revit.SmartDimensions.Forms
{
    using GalvoLio.Revit.SmartDimensions.Data;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows.Forms;
    using GalvoLio.Utilities;

    public partial class FormCategoryShowDataForm : System.Windows.Forms.Form
    {
        private void buttonRename_Click(object sender, EventArgs e)
        {
            var origName = (string)this.dimensionPresetComboBox.SelectedItem;
            var newName = GetPressetName();
            if (!GalvoLio.Revit.Extentions.Utilities.FileNameUtils.IsFileNameValid(newName, true))
            {
                return;
            }

            var dt = ((System.Data.DataView)this.dgData.DataSource).Table.Copy();
            dt.TableName = newName;

            dt.AcceptChanges();
            Data.DataSetSerializationInfo info = Data.DataSetSerializationInfo.GetPersited();
            if (info is not null)
            {
                if (!info.Ds.Tables.Contains(newName))
                {
                    var index = info.Ds.Tables.IndexOf(origName);
                    _ = info.Ds.Tables[origName];

                    if ((info.DefaultTableName as string) == (origName as string))
                    {
                        info.DefaultTableName = newName;
                    }

                    try
                    {

                        info.Ds.Tables.Remove(origName);
                        info.RemoveAtIndex(index, null);
                    }
                    catch (Exception) { }
                    dt.DisplayExpression = this.checkBoxKilnoti.Checked.ToString();
                    System.Data.DataTable copyDt = dt.Copy();
                    info.Ds.Tables.Add(copyDt);
                    info.Kilnoti = this.checkBoxKilnoti.Checked;
                    info.oneDimensionLine.Add(this.checkBoxOneDimensionLine.Checked);
                    info.filteringCategories.Add(GetCategoriesFilter());
                    info.Persist();
                    RefreshConfigurationComboBox(newName);
                }
                else
                {
                    var message = Tallenex.Mui.Localization.GetString("messagePreselectedSettingExists");
                    string caption = Tallenex.Mui.Localization.GetString("messageBoxCaptionMessage");
                    MessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
            }
        }

        private void RefreshConfigurationComboBox(string selectedConfiguration)
        {
            Data.DataSetSerializationInfo info = Data.DataSetSerializationInfo.GetPersited();
            if (info is not null)
            {
                this.dgData.DataSource = info.Ds.Tables[selectedConfiguration].DefaultView;
                this.dataTView = info.Ds.Tables[selectedConfiguration].DefaultView;
                var local_info = info;
                var isKilnoti = bool.Parse(local_info.Ds.Tables[selectedConfiguration].DisplayExpression);
                this.checkBoxKilnoti.Checked = isKilnoti;
                var i = local_info.Ds.Tables.IndexOf(local_info.Ds.Tables[selectedConfiguration]);
                try
                {
                    this.checkBoxOneDimensionLine.Checked = local_info.oneDimensionLine[i];
                    this.checkBoxArchitectural.Checked = local_info.filteringCategories[i].architectural;
                    this.checkBoxMechanical.Checked = local_info.filteringCategories[i].mechanical;
                    this.checkBoxStructural.Checked = local_info.filteringCategories[i].structural;
                }
                catch (Exception) { }

                IList<string> configurations = new List<string>();
                foreach (System.Data.DataTable item in info.Ds.Tables)
                {
                    configurations.Add(item.TableName);
                }

                configurations = configurations.OrderBy((x) => x).ToList();
                this.dimensionPresetComboBox.DataSource = configurations;
                this.dimensionPresetComboBox.SelectedText = selectedConfiguration;
                this.dimensionPresetComboBox.SelectedItem = selectedConfiguration;
            }
            this.buttonRename.Enabled = true;
            this.buttonDelete.Enabled = true;
            this.buttonDefault.Enabled = true;
        }

        private void FormCategoryShowData_HelpRequested(object sender, HelpEventArgs hlpevent)
        {
            Common.Utility.GetHelp();
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if(disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
     
    }
}
