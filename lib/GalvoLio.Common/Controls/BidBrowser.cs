/*
 * Builds the browser's layout in code in the constructor: an outer two-column table whose first
 * cell holds an inner table, with the grid across both of its columns above a row of buttons. The
 * context menu with its copy and remove items is attached to the grid, but neither the items nor
 * the three buttons get handlers here, and the buttons start hidden. Every part is a public field,
 * so a host wires the handlers, shows the buttons it needs and adds its panels.
 */
using System.Windows.Forms;
using Tallenex.Mui;

namespace GalvoLio.Revit.Extentions.Common.Controls
{
    /// <summary>
    /// The grid of the element browser with its context menu and buttons. Hosts add their panels in the second
    /// column of tableLayoutPanelGrid, or of tableLayoutPanelLeftSide beside the grid.
    /// </summary>
    public class BidBrowser : UserControl
    {
        public TableLayoutPanel tableLayoutPanelGrid;
        public TableLayoutPanel tableLayoutPanelLeftSide;
        public DataGridView dataGridView;
        public FlowLayoutPanel flowLayoutPanelButtons;
        public Button GenericButton;
        public Button buttonDrawTable;
        public Button buttonExport2Excel;
        public ContextMenuStrip GridContextMenu;
        public ToolStripMenuItem menuItemCopyValue;
        public ToolStripMenuItem menuItemDeleteRows;

        public BidBrowser()
        {
            // Column 1 is AutoSize and column 0 takes what remains, so a panel a host puts in
            // column 1 keeps its own width and the grid side narrows.
            tableLayoutPanelGrid = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, RowCount = 1 };
            tableLayoutPanelGrid.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            tableLayoutPanelGrid.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            tableLayoutPanelGrid.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));

            tableLayoutPanelLeftSide = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, RowCount = 2, Margin = new Padding(0) };
            tableLayoutPanelLeftSide.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            tableLayoutPanelLeftSide.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            tableLayoutPanelLeftSide.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            // The button row sizes to its buttons; the grid row takes the height left.
            tableLayoutPanelLeftSide.RowStyles.Add(new RowStyle(SizeType.AutoSize));

            menuItemCopyValue = new ToolStripMenuItem(Localization.GetString("menuItemCopyValue", "Copy value to the selected cells")) { Name = "menuItemCopyValue" };
            menuItemDeleteRows = new ToolStripMenuItem(Localization.GetString("menuItemDeleteRows", "Remove rows from the list")) { Name = "menuItemDeleteRows" };
            GridContextMenu = new ContextMenuStrip();
            GridContextMenu.Items.AddRange(new ToolStripItem[] { menuItemCopyValue, menuItemDeleteRows });

            dataGridView = new DataGridView
            {
                Name = "dataGridView",
                Dock = DockStyle.Fill,
                AllowUserToAddRows = false,
                AllowUserToDeleteRows = false,
                EnableHeadersVisualStyles = false,
                ContextMenuStrip = GridContextMenu,
            };

            // The buttons have no text and are hidden until a host sets Text and Visible.
            GenericButton = new Button { Name = "GenericButton", AutoSize = true, Visible = false };
            buttonDrawTable = new Button { Name = "buttonDrawTable", AutoSize = true, Visible = false };
            buttonExport2Excel = new Button { Name = "buttonExport2Excel", AutoSize = true, Visible = false };
            flowLayoutPanelButtons = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoSize = true };
            flowLayoutPanelButtons.Controls.AddRange(new Control[] { GenericButton, buttonDrawTable, buttonExport2Excel });

            tableLayoutPanelLeftSide.Controls.Add(dataGridView, 0, 0);
            // With the grid over both columns, the only free cell of the inner table is column 1
            // of the button row.
            tableLayoutPanelLeftSide.SetColumnSpan(dataGridView, 2);
            tableLayoutPanelLeftSide.Controls.Add(flowLayoutPanelButtons, 0, 1);
            tableLayoutPanelGrid.Controls.Add(tableLayoutPanelLeftSide, 0, 0);
            Controls.Add(tableLayoutPanelGrid);
        }
    }
}
