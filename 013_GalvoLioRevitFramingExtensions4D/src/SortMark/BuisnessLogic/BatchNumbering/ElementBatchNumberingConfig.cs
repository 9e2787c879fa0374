using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.QrBarcode;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;
using GalvoLio.Utilities;
using GalvoLio.Utilities.AppDomainUtils;
using GalvoLio.Utilities.SerializationUtils;
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.BatchNumbering
{
    /// <summary>
    /// Numbers several groups of elements in one run: each rule numbers the elements of its category.
    /// </summary>
    public class BatchNumberingConfiguration
    {
        public string Guid { get; set; }

        public string Name { get; set; }

        public List<SMConfig> Rules { get; set; } = new List<SMConfig>();
    }

    /// <summary>
    /// The batch numbering configurations, kept as files in the sort-mark configurations folder (or the
    /// folder given), and the dialog that edits one and numbers the model by it.
    /// </summary>
    public class ElementBatchNumberingConfig
    {
        private readonly DocumentContainer _container;

        public ElementBatchNumberingConfig(DocumentContainer container)
        {
            _container = container;
        }

        public string CustomRepositoryPath { get; set; }

        private string Folder => CustomRepositoryPath ?? Path.Combine(QrBarcodeConfiguration.AcRevitSortMarkCoreCoreGetActiveConfigurationsLocation(), "BatchNumbering");

        public List<BatchNumberingConfiguration> LoadConfigurations()
        {
            if (!Directory.Exists(Folder))
                return new List<BatchNumberingConfiguration>();
            return Directory.GetFiles(Folder, "*.xml")
                .Select(f => ApplicationData.DeserializeXmlFromPath(typeof(BatchNumberingConfiguration), f, true) as BatchNumberingConfiguration)
                .Where(c => c != null).OrderBy(c => c.Name).ToList();
        }

        private void Save(BatchNumberingConfiguration configuration)
        {
            Directory.CreateDirectory(Folder);
            Serializer.SerializeXml(configuration, Path.Combine(Folder, StringUtils.PrepareFileName(configuration.Guid) + ".xml"));
        }

        /// <summary>
        /// Shows the configurations; Number keeps the one shown and numbers the model by it. True when
        /// elements were numbered.
        /// </summary>
        public bool ShowConfig()
        {
            return Show(null);
        }

        /// <summary>
        /// As ShowConfig, opened on the wood-framing configuration of the id; one is made under that id
        /// when there is none.
        /// </summary>
        public bool ShowConfigWoodFramingCLT(string guid = null)
        {
            return Show(guid ?? "CLT");
        }

        /// <summary>
        /// Writes each rule's marks into the elements of its category, in the rule's order. The count of
        /// elements written.
        /// </summary>
        private int Number(BatchNumberingConfiguration configuration)
        {
            var written = 0;
            foreach (var rule in configuration.Rules.Where(r => Enum.TryParse(r.Category, out BuiltInCategory _)))
            {
                var elements = new FilteredElementCollector(_container.Document).OfCategory((BuiltInCategory)Enum.Parse(typeof(BuiltInCategory), rule.Category))
                    .WhereElementIsNotElementType().Where(e => !(e is Family));
                var number = rule.StartNumber;
                foreach (var element in rule.Sort(elements))
                {
                    var parameter = element.LookupParameter(rule.ParameterName ?? "");
                    if (parameter == null || parameter.IsReadOnly || parameter.StorageType != StorageType.String)
                        continue;
                    parameter.Set(rule.Format(number++));
                    written++;
                }
            }
            return written;
        }

        private bool Show(string guid)
        {
            var configurations = LoadConfigurations();
            var current = configurations.FirstOrDefault(c => c.Guid == guid) ?? configurations.FirstOrDefault();
            if (current == null || (guid != null && current.Guid != guid))
            {
                current = new BatchNumberingConfiguration { Guid = guid ?? Guid.NewGuid().ToString(), Name = guid ?? "Batch numbering" };
                configurations.Add(current);
            }

            using (var form = new BatchNumberingForm(configurations, current))
            {
                if (form.ShowDialog() != DialogResult.OK)
                    return false;
                // Under Mono every new-row line entered is a rule already: those left without a category are dropped.
                form.Current.Rules.RemoveAll(r => string.IsNullOrEmpty(r.Category));
                Save(form.Current);
                return Number(form.Current) > 0;
            }
        }
    }

    /// <summary>
    /// The configuration to number by, with its rules in a table: category (as Revit names it, e.g.
    /// OST_Rooms), parameter, prefix, suffix, first number, digits and order.
    /// </summary>
    internal class BatchNumberingForm : Form
    {
        private readonly ComboBox _configurations = new ComboBox { Name = "comboBoxConfigurations", Dock = DockStyle.Top, DropDownStyle = ComboBoxStyle.DropDownList, DisplayMember = nameof(BatchNumberingConfiguration.Name) };
        private readonly DataGridView _rules = new DataGridView { Name = "dataGridViewRules", Dock = DockStyle.Fill, AutoGenerateColumns = true };

        public BatchNumberingForm(List<BatchNumberingConfiguration> configurations, BatchNumberingConfiguration current)
        {
            Name = "BatchNumberingForm";
            Text = "Batch Numbering";
            Width = 820;
            Height = 360;
            StartPosition = FormStartPosition.CenterScreen;
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 36 };
            var cancel = new Button { Name = "buttonCancel", Text = "Cancel", DialogResult = DialogResult.Cancel };
            var number = new Button { Name = "buttonNumber", Text = "Number", DialogResult = DialogResult.OK };
            buttons.Controls.AddRange(new Control[] { cancel, number });
            Controls.Add(_rules);
            Controls.Add(_configurations);
            Controls.Add(buttons);
            AcceptButton = number;
            CancelButton = cancel;
            Localization.SetControlsText(this);

            _configurations.SelectedIndexChanged += (sender, args) => _rules.DataSource = new BindingList<SMConfig>(Current.Rules) { AllowNew = true };
            _rules.DataBindingComplete += (sender, args) =>
            {
                // A rule's own name is not asked for.
                _rules.Columns[nameof(SMConfig.Name)].Visible = false;
                foreach (DataGridViewColumn column in _rules.Columns)
                    column.HeaderText = Localization.GetString("column" + column.Name);
            };
            // Mono's grid adds a rule as soon as its new-row line is entered, and leaves it pending; when the current cell
            // then leaves the line, the pending rule (the one typed) is taken out from under that cell, which the grid fails
            // to leave. An added rule is kept at once.
            _rules.UserAddedRow += (sender, args) => ((BindingList<SMConfig>)_rules.DataSource).EndNew(args.Row.Index);
            _configurations.Items.AddRange(configurations.ToArray<object>());
            _configurations.SelectedItem = current;
        }

        public BatchNumberingConfiguration Current => (BatchNumberingConfiguration)_configurations.SelectedItem;
    }
}
