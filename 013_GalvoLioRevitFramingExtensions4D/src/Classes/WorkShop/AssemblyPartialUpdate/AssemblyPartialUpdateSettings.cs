/*
 * Asks through a dialog which assembly views of each configuration get their dimensions and tags
 * redone. TryCollect shows AssemblyPartialUpdateForm with one row per created view of each
 * distinct configuration. GetSettings turns the checked boxes into one
 * AssemblyPartialUpdateSettings per configuration name. Callers look a configuration up with Get
 * and then ask ShouldDimensionView or ShouldTagView, which match a view by the assembly view type
 * it was made as.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate
{
    /// <summary>
    /// What a partial update redoes in the views of one configuration: the dimensions of some views, the tags of some.
    /// </summary>
    public class AssemblyPartialUpdateSettings
    {
        /// <summary>
        /// The sets hold view types, not views, so every view of one type within a configuration
        /// gets the same answer.
        /// </summary>
        public HashSet<RevitAssemblyViewType> DimensionedViews { get; } = new HashSet<RevitAssemblyViewType>();
        public HashSet<RevitAssemblyViewType> TaggedViews { get; } = new HashSet<RevitAssemblyViewType>();

        public bool ShouldDimensionView(View view)
        {
            // For example, a view made as a type that is in DimensionedViews gets true; a view
            // whose type reads as None matches only if None was added.
            return DimensionedViews.Contains(AssemblyViewConfigItem.GetViewType(view));
        }

        public bool ShouldTagView(View view)
        {
            return TaggedViews.Contains(AssemblyViewConfigItem.GetViewType(view));
        }
    }

    public class PartialUpdateSettingsByConfiguration
    {
        public Dictionary<string, AssemblyPartialUpdateSettings> Settings { get; } = new Dictionary<string, AssemblyPartialUpdateSettings>();

        /// <summary>
        /// The settings of the configuration; null when it has none (the update is full).
        /// </summary>
        public AssemblyPartialUpdateSettings Get(string configurationName)
        {
            // The null check comes first because Dictionary.TryGetValue throws on a null key.
            return configurationName != null && Settings.TryGetValue(configurationName, out var settings) ? settings : null;
        }
    }

    public static class AssemblyPartialUpdateSettingsCollector
    {
        /// <summary>
        /// Asks, for each view of each configuration, whether its dimensions and its tags are made again; false when cancelled.
        /// </summary>
        public static bool TryCollect(List<DefaultWorkShopmanager> configurations, ref PartialUpdateSettingsByConfiguration settings)
        {
            // Configurations that share a name are collapsed to the first, so each name's views
            // are listed once. settings is left untouched when the dialog is cancelled.
            using (var form = new AssemblyPartialUpdateForm(configurations.GroupBy(x => x.ConfigurationName).Select(x => x.First()).ToList()))
            {
                // Any result other than OK, including closing the window, counts as cancel.
                if (form.ShowDialog() != DialogResult.OK)
                    return false;
                settings = form.GetSettings();
                return true;
            }
        }
    }

    /// <summary>
    /// The views of the configurations, each with a Dimensions and a Tags box.
    /// </summary>
    public class AssemblyPartialUpdateForm : Form
    {
        public DataGridView dataGridViewViews;
        public Button buttonOk;
        public Button buttonCancel;

        public AssemblyPartialUpdateForm(List<DefaultWorkShopmanager> configurations)
        {
            Name = "FormAssemblyPartialUpdate";
            Text = Tallenex.Mui.Localization.GetString("FormAssemblyPartialUpdate", "Partial Update");
            Width = 560;
            Height = 420;
            StartPosition = FormStartPosition.CenterScreen;
            // Rows cannot be added or deleted, so the grid holds exactly the rows built below.
            dataGridViewViews = new DataGridView { Name = "dataGridViewViews", Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false };
            dataGridViewViews.Columns.Add(new DataGridViewTextBoxColumn { Name = "Configuration", HeaderText = "SDC", ReadOnly = true });
            dataGridViewViews.Columns.Add(new DataGridViewTextBoxColumn { Name = "View", HeaderText = Tallenex.Mui.Localization.GetString("columnView", "View"), ReadOnly = true });
            dataGridViewViews.Columns.Add(new DataGridViewCheckBoxColumn { Name = "Dimensions", HeaderText = Tallenex.Mui.Localization.GetString("columnDimensions", "Dimensions") });
            dataGridViewViews.Columns.Add(new DataGridViewCheckBoxColumn { Name = "Tags", HeaderText = Tallenex.Mui.Localization.GetString("columnTags", "Tags") });
            // Only items with CreateView get a row. Both boxes start checked, so pressing OK
            // unchanged redoes everything.
            foreach (var configuration in configurations)
                foreach (var item in configuration.AssemblyViewsConfig.AssemblyViewConfigItems.Where(x => x.CreateView))
                {
                    int row = dataGridViewViews.Rows.Add(configuration.ConfigurationName, item.ViewName, true, true);
                    // The row's Tag carries the view type that GetSettings reads back.
                    dataGridViewViews.Rows[row].Tag = item.ViewType;
                }
            buttonOk = new Button { Name = "buttonOk", Text = Tallenex.Mui.Localization.GetString("buttonOk", "OK"), DialogResult = DialogResult.OK };
            buttonCancel = new Button { Name = "buttonCancel", Text = Tallenex.Mui.Localization.GetString("buttonCancel", "Cancel"), DialogResult = DialogResult.Cancel };
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, FlowDirection = FlowDirection.RightToLeft };
            // With right-to-left flow, Cancel is added first so it sits at the far right and OK to
            // its left.
            buttons.Controls.Add(buttonCancel);
            buttons.Controls.Add(buttonOk);
            Controls.Add(dataGridViewViews);
            // Added after the grid so docking gives the bottom strip to the buttons before the
            // grid fills the rest.
            Controls.Add(buttons);
            // Enter presses OK and Esc presses Cancel.
            AcceptButton = buttonOk;
            CancelButton = buttonCancel;
        }

        /// <summary>
        /// Every row creates an entry for its configuration even with both boxes cleared. Get then
        /// returns empty settings (nothing redone) rather than null.
        /// </summary>
        public PartialUpdateSettingsByConfiguration GetSettings()
        {
            var result = new PartialUpdateSettingsByConfiguration();
            foreach (DataGridViewRow row in dataGridViewViews.Rows)
            {
                var name = (string)row.Cells["Configuration"].Value;
                if (!result.Settings.TryGetValue(name, out var settings))
                    result.Settings[name] = settings = new AssemblyPartialUpdateSettings();
                // true.Equals treats an unset or null cell value as unchecked instead of throwing
                // on a cast.
                if (true.Equals(row.Cells["Dimensions"].Value))
                    settings.DimensionedViews.Add((RevitAssemblyViewType)row.Tag);
                if (true.Equals(row.Cells["Tags"].Value))
                    settings.TaggedViews.Add((RevitAssemblyViewType)row.Tag);
            }
            return result;
        }
    }
}
