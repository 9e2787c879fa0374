/*
 * Edits a rule parameter set in a two-column grid of caption and value, and writes the values back
 * only when OK is pressed, so Cancel leaves the set untouched. The constructor adds one row per
 * parameter in list order. The OK handler copies row i's value into parameter i, so it relies on
 * that order.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using GalvoLio.Revit.Extentions.Common.Serializations.RuleParameters;

namespace GalvoLio.Revit.Extentions.Common.Forms
{
    /// <summary>
    /// Edits the values of a rule parameter set: one row a parameter, a check box for the Boolean ones.
    /// </summary>
    public class FormRuleParameters : Form
    {
        private readonly RuleParameterSet _parameterSet;

        public DataGridView dgData;
        private DataGridViewTextBoxColumn columnCaption;
        private DataGridViewTextBoxColumn columnValue;
        private FlowLayoutPanel flowLayoutPanelButtons;
        private Button buttonOK;
        private Button buttonCancel;

        public RuleParameterSet ParameterSet => _parameterSet;

        public FormRuleParameters(RuleParameterSet parameterSet, string title, bool readOnly)
            : this(parameterSet, title, readOnly, null, null)
        {
        }

        public FormRuleParameters(RuleParameterSet parameterSet, string title, bool readOnly, Point? location, Size? size)
        {
            _parameterSet = parameterSet;
            InitializeComponent();
            Text = title;
            if (location.HasValue)
            {
                StartPosition = FormStartPosition.Manual;
                Location = location.Value;
            }
            if (size.HasValue)
            {
                Size = size.Value;
            }
            // A width of zero or less keeps the designer's default of 200.
            if (parameterSet.CaptionWidth > 0)
            {
                columnCaption.Width = parameterSet.CaptionWidth;
            }
            columnValue.ReadOnly = readOnly;
            foreach (RuleParameter parameter in parameterSet.RuleParameters)
            {
                int index = dgData.Rows.Add();
                DataGridViewRow row = dgData.Rows[index];
                row.Cells[0].Value = parameter.Caption;
                if (parameter.GetDataType() == typeof(bool))
                {
                    // A Boolean parameter gets a check box cell in place of the text cell. The box
                    // is ticked only when ValueString parses as true, ignoring case, so an empty
                    // or unparsable value shows unticked.
                    row.Cells[1] = new DataGridViewCheckBoxCell { Value = bool.TryParse(parameter.ValueString, out bool value) && value };
                }
                else
                {
                    row.Cells[1].Value = parameter.ValueString;
                }
                row.Cells[0].ToolTipText = parameter.ToolTipDescription;
                row.Cells[1].ToolTipText = parameter.ToolTipDescription;
            }
        }

        private void buttonOK_Click(object sender, EventArgs e)
        {
            // Commits the cell still being edited; otherwise its last change would not yet be in
            // Value.
            dgData.EndEdit();
            for (int i = 0; i < _parameterSet.RuleParameters.Count; i++)
            {
                // Row i holds parameter i, because the constructor added the rows in list order
                // and the grid allows no adding or deleting. A check box value comes back as
                // "True" or "False", which the constructor can parse again, and an empty cell
                // gives an empty string.
                _parameterSet.RuleParameters[i].ValueString = Convert.ToString(dgData.Rows[i].Cells[1].Value);
            }
            DialogResult = DialogResult.OK;
            Close();
        }

        private void InitializeComponent()
        {
            this.dgData = new DataGridView();
            this.columnCaption = new DataGridViewTextBoxColumn();
            this.columnValue = new DataGridViewTextBoxColumn();
            this.flowLayoutPanelButtons = new FlowLayoutPanel();
            this.buttonOK = new Button();
            this.buttonCancel = new Button();
            ((System.ComponentModel.ISupportInitialize)(this.dgData)).BeginInit();
            this.flowLayoutPanelButtons.SuspendLayout();
            this.SuspendLayout();
            // 
            // dgData
            // 
            this.dgData.AllowUserToAddRows = false;
            this.dgData.AllowUserToDeleteRows = false;
            this.dgData.BackgroundColor = SystemColors.Control;
            this.dgData.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgData.Columns.AddRange(new DataGridViewColumn[] { this.columnCaption, this.columnValue });
            this.dgData.Dock = DockStyle.Fill;
            this.dgData.EditMode = DataGridViewEditMode.EditOnEnter;
            this.dgData.Name = "dgData";
            this.dgData.RowHeadersVisible = false;
            // 
            // columnCaption
            // 
            this.columnCaption.HeaderText = "Parameter";
            this.columnCaption.Name = "Caption";
            this.columnCaption.ReadOnly = true;
            this.columnCaption.Width = 200;
            // 
            // columnValue
            // 
            this.columnValue.HeaderText = "Value";
            this.columnValue.Name = "Value";
            // 
            // flowLayoutPanelButtons
            // 
            this.flowLayoutPanelButtons.AutoSize = true;
            this.flowLayoutPanelButtons.Controls.Add(this.buttonCancel);
            this.flowLayoutPanelButtons.Controls.Add(this.buttonOK);
            this.flowLayoutPanelButtons.Dock = DockStyle.Bottom;
            this.flowLayoutPanelButtons.FlowDirection = FlowDirection.RightToLeft;
            this.flowLayoutPanelButtons.Name = "flowLayoutPanelButtons";
            // 
            // buttonOK
            // 
            this.buttonOK.Name = "buttonOK";
            this.buttonOK.Size = new Size(80, 23);
            this.buttonOK.Text = "OK";
            this.buttonOK.Click += new EventHandler(this.buttonOK_Click);
            // 
            // buttonCancel
            // 
            this.buttonCancel.DialogResult = DialogResult.Cancel;
            this.buttonCancel.Name = "buttonCancel";
            this.buttonCancel.Size = new Size(80, 23);
            this.buttonCancel.Text = "Cancel";
            // 
            // FormRuleParameters
            // 
            this.CancelButton = this.buttonCancel;
            this.ClientSize = new Size(420, 400);
            this.Controls.Add(this.dgData);
            this.Controls.Add(this.flowLayoutPanelButtons);
            this.MinimizeBox = false;
            this.Name = "FormRuleParameters";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterParent;
            ((System.ComponentModel.ISupportInitialize)(this.dgData)).EndInit();
            this.flowLayoutPanelButtons.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
