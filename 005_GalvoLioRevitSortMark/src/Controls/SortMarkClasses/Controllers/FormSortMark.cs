/*
 * Lets the user pick a sort-mark configuration, edit its fields and confirm. The constructor lays
 * out one label-and-control row per field and fills the lists. It then selects the first
 * configuration, and the change handler copies that configuration into the fields through
 * ShowConfig; picking another one later does the same. After ShowDialog returns OK, GetConfig
 * reads the fields back into a new SMConfig. The configuration combo's items are built from
 * _configs in the same order, so an index in one is the index into the other.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;
using Tallenex.Mui;

namespace GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.Controllers
{
    /// <summary>
    /// The sort dialog: the configuration to number by (a new name makes a new one), the parameter the
    /// marks go into, their prefix, first number, digits and suffix, and the order of the elements.
    /// </summary>
    public class FormSortMark : Form
    {
        private readonly List<SMConfig> _configs;
        /// <summary>
        /// This combo keeps the default editable style, so a name typed here becomes the
        /// configuration's name in GetConfig.
        /// </summary>
        private readonly ComboBox _configurations = new ComboBox { Name = "comboBoxConfiguration" };
        private readonly ComboBox _parameter = new ComboBox { Name = "comboBoxParameter", DropDownStyle = ComboBoxStyle.DropDownList };
        private readonly TextBox _prefix = new TextBox { Name = "textBoxPrefix" };
        private readonly TextBox _suffix = new TextBox { Name = "textBoxSuffix" };
        /// <summary>
        /// Minimum stays at its default of 0, so ShowConfig throws when a StartNumber is below 0 or
        /// above 1,000,000; the same happens for Digits outside 1 to 9.
        /// </summary>
        private readonly NumericUpDown _start = new NumericUpDown { Name = "numericUpDownStart", Maximum = 1000000 };
        private readonly NumericUpDown _digits = new NumericUpDown { Name = "numericUpDownDigits", Minimum = 1, Maximum = 9 };
        private readonly ComboBox _order = new ComboBox { Name = "comboBoxOrder", DropDownStyle = ComboBoxStyle.DropDownList };

        public FormSortMark(List<SMConfig> configs, List<string> parameterNames, string parameterName)
        {
            _configs = configs;
            Name = "FormSortMark";
            Text = "Sort";
            Width = 420;
            Height = 330;
            StartPosition = FormStartPosition.CenterScreen;
            MinimizeBox = false;
            MaximizeBox = false;

            var table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2 };
            table.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            table.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100));
            AddRow(table, "labelConfiguration", "Configuration", _configurations);
            AddRow(table, "labelParameter", "Parameter", _parameter);
            AddRow(table, "labelPrefix", "Prefix", _prefix);
            AddRow(table, "labelFirstNumber", "First number", _start);
            AddRow(table, "labelDigits", "Digits", _digits);
            AddRow(table, "labelSuffix", "Suffix", _suffix);
            AddRow(table, "labelOrder", "Order", _order);
            // Right to left: Cancel, added first, sits at the right edge and Sort to its left.
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 36 };
            var cancel = new Button { Name = "buttonCancel", Text = "Cancel", DialogResult = DialogResult.Cancel };
            var sort = new Button { Name = "buttonSort", Text = "Sort", DialogResult = DialogResult.OK };
            buttons.Controls.AddRange(new Control[] { cancel, sort });
            // The table is added before the buttons because docking starts from the last control
            // added. The buttons take the bottom strip first, and the table fills what is left
            // instead of lying under them.
            Controls.Add(table);
            Controls.Add(buttons);
            AcceptButton = sort;
            CancelButton = cancel;
            Localization.SetControlsText(this);

            _parameter.Items.AddRange(parameterNames.ToArray<object>());
            // Item positions are SMSortOrder values: GetConfig casts SelectedIndex to the enum and
            // ShowConfig casts it back, so these entries must follow the enum's order.
            _order.Items.AddRange(new object[] { Localization.GetString("orderLeftToRightThenBottomToTop"), Localization.GetString("orderBottomToTopThenLeftToRight") });
            _configurations.Items.AddRange(configs.Select(c => c.Name).ToArray<object>());
            // The handler is hooked before the index is set, so selecting entry 0 fills the
            // fields. configs must hold at least one entry or that assignment throws. A non-null
            // parameterName wins over every configuration's own parameter.
            _configurations.SelectedIndexChanged += (sender, args) => ShowConfig(_configs[_configurations.SelectedIndex], parameterName);
            _configurations.SelectedIndex = 0;
        }

        /// <summary>
        /// The configuration as the dialog shows it, under the name given.
        /// </summary>
        public SMConfig GetConfig()
        {
            // Category is left unset for the caller to fill in; ParameterName is null when no
            // parameter is selected.
            return new SMConfig
            {
                Name = _configurations.Text,
                ParameterName = (string)_parameter.SelectedItem,
                Prefix = _prefix.Text,
                Suffix = _suffix.Text,
                StartNumber = (int)_start.Value,
                Digits = (int)_digits.Value,
                Order = (SMSortOrder)_order.SelectedIndex,
            };
        }

        private void ShowConfig(SMConfig config, string parameterName)
        {
            _parameter.SelectedItem = parameterName ?? config.ParameterName;
            _prefix.Text = config.Prefix;
            _suffix.Text = config.Suffix;
            _start.Value = config.StartNumber;
            _digits.Value = config.Digits;
            _order.SelectedIndex = (int)config.Order;
        }

        /// <summary>
        /// With two columns the table fills its cells left to right, so each call puts the label in
        /// column 0 and the control in column 1 of a new row, in call order.
        /// </summary>
        private static void AddRow(TableLayoutPanel table, string name, string label, Control control)
        {
            table.Controls.Add(new Label { Name = name, Text = label, AutoSize = true, Anchor = AnchorStyles.Left | AnchorStyles.Top, Margin = new Padding(3, 6, 3, 0) });
            control.Dock = DockStyle.Fill;
            table.Controls.Add(control);
        }
    }
}
