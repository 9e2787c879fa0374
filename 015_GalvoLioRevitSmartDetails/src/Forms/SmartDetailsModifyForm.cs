/*
 * Builds and runs the SmartDetails element browser. ShowModifyDetails configures a Runner over
 * structural framing and keeps it, the repository and the SDManager panel in static fields that
 * the handlers read later. ShowModal then adjusts the form and docks the panel beside the grid.
 * Each panel button goes through Execute, which takes the grid's selected rows, runs a
 * DetailsManager action through the task executor, shows the warnings and reloads the list.
 * CollectDetailsInfo attaches per-row details data, which CellFormatting reads to colour each row.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Common.Excecutors.AppDomainBasedStatic;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.Extentions.Common.Controls.Modify2.Controllers.ModifyModlessFormControls;
using GalvoLio.Revit.Extentions.Common.Serializations.RuleParameters;
using GalvoLio.Revit.Extentions.Common.Forms;
using GalvoLio.Revit.SmartDetails.HelperClasses;
using Tallenex.Mui;

namespace GalvoLio.Revit.SmartDetails.Forms
{
    /// <summary>
    /// The element browser of the framing with the SDManager panel beside it: rows coloured by their details
    /// state, the panel's buttons running the details actions on the selected rows.
    /// </summary>
    public static class SmartDetailsModifyForm
    {
        /// <summary>
        /// ShowModal gives the form this name, and ShowModifyDetails looks for an open form by it
        /// so that it can reuse that form.
        /// </summary>
        public const string ModelessFormName = "MODIFY2_TEST_SMARTDETAILS";
        public static SmartDetailsConfigurationRepository Repository;
        public static Runner o;
        public static SDManager sdManager;
        /// <summary>
        /// This is set on each open, and AddDetailsManagementButtons passes it to the panel.
        /// </summary>
        private static bool IsUpdate;

        /// <summary>
        /// Lists the structural framing (in update mode, the framing that has details) with the SDManager panel.
        /// </summary>
        public static Result ShowModifyDetails(bool isUpdate, string formTitle, UIApplication uiApp)
        {
            // If a form is already open, it is brought forward instead of opening a second one.
            // This call's isUpdate and title are then not used.
            var f = FormUtilities.GetFormOpen(ModelessFormName);
            if (f != null)
            {
                FormUtilities.ActivateForm(f);
                return Result.Succeeded;
            }
            IsUpdate = isUpdate;
            // The repository is fetched again on each open and kept for the button handlers.
            Repository = SmartDetailsConfigurationRepository.GetRepository();
            o = new Runner(uiApp, formTitle);
            o.enableMultipleCategories = false;
            o.IncludeSharedParametersCreationMenuItem = false;
            // This runs for each listed element and attaches its details data to the row.
            o.CollectAdditionalInfoForElement = CollectDetailsInfo;
            if (isUpdate)
            {
                // In update mode, only framing whose IHInfo reports inserted configurations is
                // listed.
                o.FilterElementFunction = HasDetails;
            }
            o.CellFormatting += DataGridView_CellFormatting;
            // ShowModal runs before the form is shown, once its controls exist.
            o.BeforeShowModal = ShowModal;
            // Only the structural framing category is offered, with multiple categories turned off
            // above.
            return o.ModifyElementsModal(new ElementInfoControlerModify2(), "", new HashSet<long>() { (long)BuiltInCategory.OST_StructuralFraming }, false);
        }

        private static bool HasDetails(Element e)
        {
            // An element without IHInfo counts as having no details.
            return IHInfo.GetPersisted(e)?.HasAnyConfigurationsInserted() ?? false;
        }

        public static void CollectDetailsInfo(ElementInfoCS e)
        {
            IHInfo info = IHInfo.GetPersisted(e.Element);
            // Rows without inserted configurations get no AdditionalData. CellFormatting then
            // leaves them uncoloured, and the edit button finds no configuration for them.
            if (info != null && info.HasAnyConfigurationsInserted())
            {
                AssemblyDataForMoifyForm add = new AssemblyDataForMoifyForm();
                add.ExtendedData = info;
                add.FillInfo(Repository, e.Element);
                e.AdditionalData = add;
            }
        }

        private static void ShowModal(MODIFY2_TEST modifyForm)
        {
            // The modal form runs as modeless, and its Name lets a later ShowModifyDetails find
            // it.
            modifyForm.ModalFormAsModeless = true;
            modifyForm.Name = ModelessFormName;
            modifyForm.elementBrowser.bidBrowser.GenericButton.Visible = false;
            modifyForm.elementBrowser.bidBrowser.buttonDrawTable.Visible = false;
            modifyForm.elementBrowser.bidBrowser.buttonExport2Excel.Visible = false;
            // The adjust-view button becomes a refresh button. Execute and the edit handler call
            // its click handler to reload the list.
            modifyForm.buttonAdjustView.Text = Localization.GetString("buttonRefreshData", "Refresh Data");
            modifyForm.buttonCancel.Text = Localization.GetString("buttonClose", "Close");
            modifyForm.elementBrowser.FormMultiConfigurationController._checkBoxUpdateParametersByFormulas.Visible = false;
            modifyForm.elementBrowser.FormMultiConfigurationController._tableLayoutPanelConfigurationControls.Visible = false;
            modifyForm.elementBrowser.bidBrowser.GridContextMenu.Items["menuItemDeleteRows"].Visible = false;
            modifyForm.elementBrowser.TryToUseTransactionForChangeValue = true;
            // When MODIFY2_TEST.height is zero, the form gets this fixed size; otherwise its size
            // is left alone.
            if (MODIFY2_TEST.height == 0)
            {
                modifyForm.Height = 521;
                modifyForm.Width = 1273;
            }
            AddDetailsManagementButtons(modifyForm.elementBrowser);
            // Closing this form also closes the bid insert forms.
            modifyForm.FormClosing += (sender, e) => FormUtilities.CloseFormElementsBidInsert();
        }

        private static void AddDetailsManagementButtons(ElementBrowserModify2 elementBrowser)
        {
            elementBrowser.bidBrowser.tableLayoutPanelLeftSide.SuspendLayout();
            // The grid gives up its second column so that the panel can take column 1, row 0
            // beside it.
            elementBrowser.bidBrowser.tableLayoutPanelLeftSide.SetColumnSpan(elementBrowser.bidBrowser.dataGridView, 1);
            sdManager = new SDManager(elementBrowser, IsUpdate);
            // The combo lists the repository's configurations, and GetCurrentConfiguration reads
            // the chosen one from it.
            sdManager.BindWTCTypesToCombobox(Repository);
            elementBrowser.bidBrowser.tableLayoutPanelLeftSide.Controls.Add(sdManager, 1, 0);
            sdManager.Dock = DockStyle.Fill;
            // Layout stays suspended while the panel is added, then is done once.
            elementBrowser.bidBrowser.tableLayoutPanelLeftSide.ResumeLayout(false);
            elementBrowser.bidBrowser.tableLayoutPanelLeftSide.PerformLayout();

            // Insert uses the configuration chosen in the combo and the gravity point checkbox.
            // The update buttons work from the repository, except the update-to-type button, which
            // uses the chosen configuration.
            sdManager.buttonCreateAssemblies.Click += (sender, e) => Execute(elements => DetailsManager.InsertDetails(elements, GetCurrentConfiguration(), sdManager.checkBoxGravityPoint.Checked));
            sdManager.buttonUpdateAssemblies.Click += (sender, e) => Execute(elements => DetailsManager.UpdateElements(elements, Repository));
            sdManager.buttonUpdateToCurentWDCType.Click += (sender, e) => Execute(elements => DetailsManager.UpdateToConfiguration(elements, GetCurrentConfiguration()));
            sdManager.buttonUpdateByGeometry.Click += (sender, e) => Execute(elements => DetailsManager.UpdateByGeometry(elements, Repository));
            // The delete actions return an empty warning list, so the error box is hidden after
            // them.
            sdManager.buttonDeletaDetails.Click += (sender, e) => Execute(elements => { DetailsManager.DeleteDetails(elements); return new List<string>(); });
            sdManager.buttonInsertGravityPoint.Click += (sender, e) => Execute(elements => DetailsManager.InsertGravityPoint(elements, Repository));
            sdManager.buttonDeleteGravityPoint.Click += (sender, e) => Execute(elements => { DetailsManager.DeleteGravityPoint(elements); return new List<string>(); });
            sdManager.buttonEditWDCType.Click += buttonEditWDCType_Click;
        }

        private static SmartDetailsConfiguration GetCurrentConfiguration()
        {
            // If the combo has no string value, the name passed is null, and whatever the lookup
            // returns goes on to the DetailsManager call as it is.
            return Repository.GetConfigByName(sdManager.comboBoxCurrentWTC.SelectedValue as string);
        }

        /// <summary>
        /// Runs the action on the selected elements, shows its warnings and lists the elements again.
        /// </summary>
        private static void Execute(Func<List<Element>, List<string>> action)
        {
            // The selection is read from the modeless browser's grid at click time, before the
            // task is queued; with nothing selected, nothing runs.
            List<Element> selected = o.modifyFormBimTreeModless.elementBrowser.GetSelectedElementInfoCSList().Select(x => x.Element).ToList();
            if (selected.Count == 0)
                return;
            // The work goes to the task executor, so the DetailsManager call and the panel updates
            // run there rather than in the click handler.
            TaskExecutor.ExecuteTaskModalOrModless(() =>
            {
                List<string> warnings;
                try
                {
                    warnings = action(selected);
                }
                catch (Exception ex)
                {
                    // An exception becomes a single warning holding its message, so the panel
                    // shows it and the list is still reloaded.
                    warnings = new List<string> { ex.Message };
                }
                // Duplicate warnings are shown once, and the box is hidden when there are none.
                sdManager.errorTextBox.Text = string.Join(Environment.NewLine, warnings.Distinct());
                sdManager.errorTextBox.Visible = warnings.Count > 0;
                // The list is reloaded so that rows show their new details state and colour.
                o.modifyFormBimTreeModless.buttonAdjustView_Click(null, null);
            }, "");
        }

        /// <summary>
        /// Edits the detail and gravity point types of the selected element's configuration; its elements then
        /// need an update.
        /// </summary>
        private static void buttonEditWDCType_Click(object sender, EventArgs e)
        {
            // Only the first selected row counts. A row without details data, or a name the
            // repository does not know, ends the edit silently.
            ElementInfoCS selected = o.modifyFormBimTreeModless.elementBrowser.GetSelectedElementInfoCSList().FirstOrDefault();
            SmartDetailsConfiguration configuration = Repository.GetConfigByName((selected?.AdditionalData as AssemblyDataForMoifyForm)?.ExtendedData.ConfigurationName);
            if (configuration == null)
                return;
            // The two type names are edited as rule parameters. Their order matters, because they
            // are read back by index 0 and 1.
            var ruleParameterSet = new RuleParameterSet { RuleParameters = new List<RuleParameter>
            {
                new RuleParameter { Name = "DetailTypeName", Caption = Localization.GetString("labelDetailType", "Detail type"), ValueString = configuration.DetailTypeName },
                new RuleParameter { Name = "GravityPointTypeName", Caption = Localization.GetString("labelGravityPointType", "Gravity point type"), ValueString = configuration.GravityPointTypeName },
            } };
            using (var form = new FormRuleParameters(ruleParameterSet, configuration.ConfigurationName, false))
            {
                // If the dialog is not confirmed with OK, the configuration is left untouched.
                if (form.ShowDialog() != DialogResult.OK)
                    return;
            }
            configuration.DetailTypeName = ruleParameterSet.RuleParameters[0].ValueString;
            configuration.GravityPointTypeName = ruleParameterSet.RuleParameters[1].ValueString;
            // The revision is raised before saving, then the combo and the list are reloaded so
            // the rows show the changed configuration.
            configuration.Revision++;
            Repository.Save();
            sdManager.BindWTCTypesToCombobox(Repository);
            o.modifyFormBimTreeModless.buttonAdjustView_Click(null, null);
        }

        private static void DataGridView_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            // Any error while formatting, such as a missing cell or a failed cast, is swallowed so
            // that painting goes on.
            try
            {
                DataGridView dataGridView = (DataGridView)sender;
                // Each row carries its ElementInfoCS in the AGAElementHid cell. The AdditionalData
                // set on it by CollectDetailsInfo decides the colour.
                ElementInfoCS hId = (ElementInfoCS)dataGridView.Rows[e.RowIndex].Cells["AGAElementHid"].Value;
                AssemblyDataForMoifyForm data = hId.AdditionalData as AssemblyDataForMoifyForm;
                if (data == null)
                    return;
                // Each change type maps to one GlobalConstants colour, and any other type keeps
                // the default background.
                switch (data.ChangeType)
                {
                    case ElementChangeType.UpToDate:
                        e.CellStyle.BackColor = GlobalConstants.UpToDate;
                        break;
                    case ElementChangeType.UpToDateWithGravityPoint:
                        e.CellStyle.BackColor = GlobalConstants.UpToDateWithGravityPoint;
                        break;
                    case ElementChangeType.NeedUpdate:
                        e.CellStyle.BackColor = GlobalConstants.NeedsUpdate;
                        break;
                    case ElementChangeType.GeometryChanged:
                        e.CellStyle.BackColor = GlobalConstants.GeometryChanged;
                        break;
                    case ElementChangeType.ConfigurationDeleted:
                        e.CellStyle.BackColor = GlobalConstants.DeletedWTC;
                        break;
                    case ElementChangeType.ElementWithCopieSchema:
                        e.CellStyle.BackColor = GlobalConstants.InvalidElementSchema;
                        break;
                }
            }
            catch { }
        }
    }
}
