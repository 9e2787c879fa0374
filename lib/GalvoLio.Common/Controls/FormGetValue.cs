/*
 * Dialog that accepts text only when it converts to the given type. OK tries Convert.ChangeType;
 * on failure the focus goes back to the box and the dialog stays open. On success it stores the
 * raw text, not the converted value, in ReturnValue and closes with OK. Cancel closes and leaves
 * ReturnValue null.
 */
using System;
using System.Windows.Forms;

namespace GalvoLio.Revit.Extentions.Common.Controls
{
    /// <summary>
    /// Asks for one value of the given type; ReturnValue holds what was entered.
    /// </summary>
    public class FormGetValue : Form
    {
        private readonly Type _valueType;

        public Label labelValue;
        private TextBox textBoxValue;
        private Button buttonOK;
        private Button buttonCancel;
        private TableLayoutPanel tableLayoutPanelMain;
        private FlowLayoutPanel flowLayoutPanelButtons;

        public string ReturnValue { get; private set; }

        public FormGetValue(string caption, Type valueType)
        {
            _valueType = valueType;
            InitializeComponent();
            Text = caption;
        }

        private void buttonOK_Click(object sender, EventArgs e)
        {
            try
            {
                // Used only to check the text; the result is thrown away. For example, "1.5" fails
                // for int, while "12" passes.
                Convert.ChangeType(textBoxValue.Text, _valueType);
            }
            catch (Exception)
            {
                textBoxValue.Focus();
                return;
            }
            ReturnValue = textBoxValue.Text;
            DialogResult = DialogResult.OK;
            Close();
        }

        private void InitializeComponent()
        {
            this.tableLayoutPanelMain = new TableLayoutPanel();
            this.labelValue = new Label();
            this.textBoxValue = new TextBox();
            this.flowLayoutPanelButtons = new FlowLayoutPanel();
            this.buttonOK = new Button();
            this.buttonCancel = new Button();
            this.tableLayoutPanelMain.SuspendLayout();
            this.flowLayoutPanelButtons.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanelMain
            // 
            this.tableLayoutPanelMain.ColumnCount = 1;
            this.tableLayoutPanelMain.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            this.tableLayoutPanelMain.Controls.Add(this.labelValue, 0, 0);
            this.tableLayoutPanelMain.Controls.Add(this.textBoxValue, 0, 1);
            this.tableLayoutPanelMain.Controls.Add(this.flowLayoutPanelButtons, 0, 2);
            this.tableLayoutPanelMain.Dock = DockStyle.Fill;
            this.tableLayoutPanelMain.Name = "tableLayoutPanelMain";
            this.tableLayoutPanelMain.Padding = new Padding(6);
            this.tableLayoutPanelMain.RowCount = 3;
            this.tableLayoutPanelMain.RowStyles.Add(new RowStyle());
            this.tableLayoutPanelMain.RowStyles.Add(new RowStyle());
            this.tableLayoutPanelMain.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            // 
            // labelValue
            // 
            this.labelValue.AutoSize = true;
            this.labelValue.Name = "labelValue";
            this.labelValue.Text = "Value";
            // 
            // textBoxValue
            // 
            this.textBoxValue.Dock = DockStyle.Fill;
            this.textBoxValue.Name = "textBoxValue";
            // 
            // flowLayoutPanelButtons
            // 
            this.flowLayoutPanelButtons.Controls.Add(this.buttonCancel);
            this.flowLayoutPanelButtons.Controls.Add(this.buttonOK);
            this.flowLayoutPanelButtons.Dock = DockStyle.Fill;
            this.flowLayoutPanelButtons.FlowDirection = FlowDirection.RightToLeft;
            this.flowLayoutPanelButtons.Name = "flowLayoutPanelButtons";
            // 
            // buttonOK
            // 
            this.buttonOK.Name = "buttonOK";
            this.buttonOK.Size = new System.Drawing.Size(80, 23);
            this.buttonOK.Text = "OK";
            this.buttonOK.Click += new EventHandler(this.buttonOK_Click);
            // 
            // buttonCancel
            // 
            this.buttonCancel.DialogResult = DialogResult.Cancel;
            this.buttonCancel.Name = "buttonCancel";
            this.buttonCancel.Size = new System.Drawing.Size(80, 23);
            this.buttonCancel.Text = "Cancel";
            // 
            // FormGetValue
            // 
            this.AcceptButton = this.buttonOK;
            this.CancelButton = this.buttonCancel;
            this.ClientSize = new System.Drawing.Size(320, 110);
            this.Controls.Add(this.tableLayoutPanelMain);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "FormGetValue";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.tableLayoutPanelMain.ResumeLayout(false);
            this.tableLayoutPanelMain.PerformLayout();
            this.flowLayoutPanelButtons.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
