/*
 * Shows a data view in a read-only grid for the user to pick rows from. OK is refused while more
 * rows are picked than a positive maximum allows. Column visibility, width and header come from
 * parallel arrays, applied by index each time the grid binds. Callers hook SetStatisticsEvent to
 * refresh figures on every selection change and once when the form is shown, and may fill the
 * public label and the bottom-left panel.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace GalvoLio.Revit.Extentions.Common.Forms
{
    /// <summary>
    /// Shows the rows of a data view to pick from; a positive maximum count limits how many may be picked.
    /// </summary>
    public class FormShowData : Form
    {
        /// <summary>
        /// -1 (the short constructor's value), 0 or any negative value means no limit.
        /// </summary>
        private readonly int _maxCount;

        public DataGridView dataGrid;
        public Label _msg;
        public TableLayoutPanel TableLayoutMain;
        public TableLayoutPanel TableLayoutBottomLeft;
        private TableLayoutPanel tableLayoutPanelBottom;
        private FlowLayoutPanel flowLayoutPanelButtons;
        private Button buttonOK;
        private Button buttonCancel;

        /// <summary>
        /// The message shown when more rows than the maximum are picked; {0} is the maximum.
        /// </summary>
        public string FormatedMessage { get; set; }

        public event EventHandler ShowDataAfterShown;
        public event EventHandler SetStatisticsEvent;

        public FormShowData(DataView dataView, string title, DataGridViewSelectionMode selectionMode, bool[] columnsVisible, int[] columnsWidth, string[] columnsHeader)
            : this(dataView, title, selectionMode, columnsVisible, columnsWidth, columnsHeader, -1)
        {
        }

        public FormShowData(DataView dataView, string title, DataGridViewSelectionMode selectionMode, bool[] columnsVisible, int[] columnsWidth, string[] columnsHeader, int maxCount)
        {
            _maxCount = maxCount;
            InitializeComponent();
            Text = title;
            dataGrid.SelectionMode = selectionMode;
            // The columns are made when the grid binds, which may be again when it shows.
            dataGrid.DataBindingComplete += (sender, e) =>
            {
                // Settings go by column index. Each array must be non-null, and a shorter array
                // leaves the later columns as bound.
                for (int i = 0; i < dataGrid.Columns.Count; i++)
                {
                    DataGridViewColumn column = dataGrid.Columns[i];
                    if (i < columnsVisible.Length)
                        column.Visible = columnsVisible[i];
                    if (i < columnsWidth.Length)
                        column.Width = columnsWidth[i];
                    if (i < columnsHeader.Length)
                        column.HeaderText = columnsHeader[i];
                }
                // The last column takes up the remaining width.
                if (dataGrid.Columns.Count > 0)
                    dataGrid.Columns[dataGrid.Columns.Count - 1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            };
            dataGrid.DataSource = dataView;
            dataGrid.SelectionChanged += (sender, e) => SetStatisticsEvent?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            ShowDataAfterShown?.Invoke(this, EventArgs.Empty);
            // Raised once at show so the figures are right before any selection changes.
            // ShowDataAfterShown runs first, so whatever it sets up is already in place for the
            // statistics.
            SetStatisticsEvent?.Invoke(this, EventArgs.Empty);
        }

        private void buttonOK_Click(object sender, EventArgs e)
        {
            // With maxCount 3 and five rows picked, the warning shows and the form stays open;
            // with maxCount -1, any number of rows passes.
            if (_maxCount > 0 && dataGrid.SelectedRows.Count > _maxCount)
            {
                // Without FormatedMessage, the warning is just the number.
                MessageBox.Show(string.Format(FormatedMessage ?? "{0}", _maxCount), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            DialogResult = DialogResult.OK;
            Close();
        }

        private void InitializeComponent()
        {
            this.TableLayoutMain = new TableLayoutPanel();
            this.dataGrid = new DataGridView();
            this.tableLayoutPanelBottom = new TableLayoutPanel();
            this.TableLayoutBottomLeft = new TableLayoutPanel();
            this._msg = new Label();
            this.flowLayoutPanelButtons = new FlowLayoutPanel();
            this.buttonOK = new Button();
            this.buttonCancel = new Button();
            this.TableLayoutMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataGrid)).BeginInit();
            this.tableLayoutPanelBottom.SuspendLayout();
            this.TableLayoutBottomLeft.SuspendLayout();
            this.flowLayoutPanelButtons.SuspendLayout();
            this.SuspendLayout();
            // 
            // TableLayoutMain
            // 
            this.TableLayoutMain.ColumnCount = 1;
            this.TableLayoutMain.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            this.TableLayoutMain.Controls.Add(this.dataGrid, 0, 1);
            this.TableLayoutMain.Controls.Add(this.tableLayoutPanelBottom, 0, 2);
            this.TableLayoutMain.Dock = DockStyle.Fill;
            this.TableLayoutMain.Name = "TableLayoutMain";
            this.TableLayoutMain.RowCount = 3;
            this.TableLayoutMain.RowStyles.Add(new RowStyle());
            this.TableLayoutMain.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            this.TableLayoutMain.RowStyles.Add(new RowStyle());
            // 
            // dataGrid
            // 
            this.dataGrid.AllowUserToAddRows = false;
            this.dataGrid.AllowUserToDeleteRows = false;
            this.dataGrid.BackgroundColor = SystemColors.Control;
            this.dataGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataGrid.Dock = DockStyle.Fill;
            this.dataGrid.Name = "dataGrid";
            this.dataGrid.ReadOnly = true;
            this.dataGrid.RowHeadersVisible = false;
            // 
            // tableLayoutPanelBottom
            // 
            this.tableLayoutPanelBottom.AutoSize = true;
            this.tableLayoutPanelBottom.ColumnCount = 2;
            this.tableLayoutPanelBottom.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            this.tableLayoutPanelBottom.ColumnStyles.Add(new ColumnStyle());
            this.tableLayoutPanelBottom.Controls.Add(this.TableLayoutBottomLeft, 0, 0);
            this.tableLayoutPanelBottom.Controls.Add(this.flowLayoutPanelButtons, 1, 0);
            this.tableLayoutPanelBottom.Dock = DockStyle.Fill;
            this.tableLayoutPanelBottom.Name = "tableLayoutPanelBottom";
            this.tableLayoutPanelBottom.RowCount = 1;
            this.tableLayoutPanelBottom.RowStyles.Add(new RowStyle());
            // 
            // TableLayoutBottomLeft
            // 
            this.TableLayoutBottomLeft.AutoSize = true;
            this.TableLayoutBottomLeft.ColumnCount = 2;
            this.TableLayoutBottomLeft.ColumnStyles.Add(new ColumnStyle());
            this.TableLayoutBottomLeft.ColumnStyles.Add(new ColumnStyle());
            this.TableLayoutBottomLeft.Controls.Add(this._msg, 0, 0);
            this.TableLayoutBottomLeft.Dock = DockStyle.Fill;
            this.TableLayoutBottomLeft.Name = "TableLayoutBottomLeft";
            this.TableLayoutBottomLeft.RowCount = 1;
            this.TableLayoutBottomLeft.RowStyles.Add(new RowStyle());
            // 
            // _msg
            // 
            this._msg.Anchor = AnchorStyles.Left;
            this._msg.AutoSize = true;
            this._msg.Name = "_msg";
            // 
            // flowLayoutPanelButtons
            // 
            this.flowLayoutPanelButtons.AutoSize = true;
            this.flowLayoutPanelButtons.Controls.Add(this.buttonCancel);
            this.flowLayoutPanelButtons.Controls.Add(this.buttonOK);
            this.flowLayoutPanelButtons.FlowDirection = FlowDirection.RightToLeft;
            this.flowLayoutPanelButtons.Name = "flowLayoutPanelButtons";
            this.flowLayoutPanelButtons.WrapContents = false;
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
            // FormShowData
            // 
            this.CancelButton = this.buttonCancel;
            this.ClientSize = new Size(600, 500);
            this.Controls.Add(this.TableLayoutMain);
            this.MinimizeBox = false;
            this.Name = "FormShowData";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.TableLayoutMain.ResumeLayout(false);
            this.TableLayoutMain.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataGrid)).EndInit();
            this.tableLayoutPanelBottom.ResumeLayout(false);
            this.tableLayoutPanelBottom.PerformLayout();
            this.TableLayoutBottomLeft.ResumeLayout(false);
            this.TableLayoutBottomLeft.PerformLayout();
            this.flowLayoutPanelButtons.ResumeLayout(false);
            this.flowLayoutPanelButtons.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
