/*
 * Shows the repository's shop-drawing configurations in a drop-down and puts the selected one's
 * view settings in a property grid, which edits that object directly. The constructor fills the
 * list and picks the first selection, falling back from the given name to the repository's default
 * name and then to the first entry. OK stamps the selected configuration with the current time,
 * records its name as the default and saves the repository. ShowDialog turns the result into true
 * only for OK.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations;

namespace GalvoLio.Revit.SmartAssemblies.Forms
{
    /// <summary>
    /// The shop-drawing configurations (SDC): choose one and edit its settings. OK keeps the changes, dates the
    /// configuration and makes it the default.
    /// </summary>
    public class WorkshopDrawingForm : Form
    {
        private readonly AssemblyViewConfigRepository _repository;
        public ComboBox comboBoxConfiguration;
        public PropertyGrid propertyGridConfiguration;
        public Button buttonOk;
        public Button buttonCancel;

        public WorkshopDrawingForm(AssemblyViewConfigRepository repository, string configurationName, bool sdcEditOnly)
        {
            _repository = repository;
            Name = "FormWorkshopDrawing";
            Text = Localization.GetString("FormWorkshopDrawing", "Shop Drawing Configuration");
            Width = 520;
            Height = 600;
            StartPosition = FormStartPosition.CenterScreen;
            // The list shows each item's ConfigurationName property.
            comboBoxConfiguration = new ComboBox { Name = "comboBoxConfiguration", Dock = DockStyle.Top, DropDownStyle = ComboBoxStyle.DropDownList, DisplayMember = "ConfigurationName" };
            propertyGridConfiguration = new PropertyGrid { Name = "propertyGridConfiguration", Dock = DockStyle.Fill };
            buttonOk = new Button { Name = "buttonOk", Text = Localization.GetString("buttonOk", "OK"), DialogResult = DialogResult.OK };
            buttonCancel = new Button { Name = "buttonCancel", Text = Localization.GetString("buttonCancel", "Cancel"), DialogResult = DialogResult.Cancel };
            // Right-to-left flow: Cancel, added first, sits at the far right with OK to its left.
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, FlowDirection = FlowDirection.RightToLeft };
            buttons.Controls.Add(buttonCancel);
            buttons.Controls.Add(buttonOk);
            // The filling grid is added first, so it is docked last and takes the space the top
            // list and bottom buttons leave.
            Controls.Add(propertyGridConfiguration);
            Controls.Add(comboBoxConfiguration);
            Controls.Add(buttons);
            AcceptButton = buttonOk;
            CancelButton = buttonCancel;

            // This is attached before the selection is set, so setting SelectedItem below fills
            // the grid. Grid edits change the object at once; only OK saves them.
            comboBoxConfiguration.SelectedIndexChanged += (s, e) => propertyGridConfiguration.SelectedObject = SelectedConfiguration?.AssemblyViewsConfig;
            comboBoxConfiguration.Items.AddRange(repository.Configurations.Select(x => (object)x.Item).ToArray());
            if (string.IsNullOrWhiteSpace(configurationName))
                configurationName = repository.DefaultConfigInfo.ConfigurationName;
            // An unknown name gives null here and the first entry is used instead; with no
            // configurations nothing is selected and the grid stays empty.
            comboBoxConfiguration.SelectedItem = repository.GetConfiguration(configurationName) ?? repository.Configurations.FirstOrDefault()?.Item;
            // Only the choice is locked; the grid stays editable.
            comboBoxConfiguration.Enabled = !sdcEditOnly;
            // The button's DialogResult closes the form after this handler returns, so the save
            // happens before ShowDialog returns.
            buttonOk.Click += buttonOk_Click;
        }

        /// <summary>
        /// Null when nothing is selected or the item is not a DefaultWorkShopmanager.
        /// </summary>
        public DefaultWorkShopmanager SelectedConfiguration => comboBoxConfiguration.SelectedItem as DefaultWorkShopmanager;

        private void buttonOk_Click(object sender, EventArgs e)
        {
            // With no selection the dialog still closes with OK, but nothing is saved.
            if (SelectedConfiguration == null)
                return;
            SelectedConfiguration.Date = DateTime.Now;
            _repository.DefaultConfigInfo.ConfigurationName = SelectedConfiguration.ConfigurationName;
            _repository.Save();
        }

        /// <summary>
        /// True when the window was closed with OK.
        /// </summary>
        public new bool? ShowDialog()
        {
            // This hides Form.ShowDialog, so a call through a Form reference still gets the
            // DialogResult. Never null.
            return base.ShowDialog() == DialogResult.OK;
        }
    }
}
