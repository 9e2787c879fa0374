using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace GalvoLio.Revit.Extentions.Common
{
    /// <summary>
    /// Collects the messages of a run in a table and shows them in one window at its end.
    /// </summary>
    public static class LoggerByDataTable
    {
        private const string ColumnName_Time = "Time";
        private const string ColumnName_Number = "No.";
        private const string ColumnName_Message = "Message";

        private static DataTable _table;
        private static bool _topMost;

        /// <summary>
        /// Starts an empty log; the time and the number of each message are added as columns when asked for.
        /// </summary>
        public static void Init(bool timeColumn, bool numberColumn, bool topMost)
        {
            _table = new DataTable("Log");
            if (numberColumn)
                _table.Columns.Add(ColumnName_Number, typeof(int));
            if (timeColumn)
                _table.Columns.Add(ColumnName_Time, typeof(DateTime));
            _table.Columns.Add(ColumnName_Message, typeof(string));
            _topMost = topMost;
        }

        public static void WriteLine(string message)
        {
            if (_table == null)
                Init(false, false, false);
            DataRow row = _table.NewRow();
            if (_table.Columns.Contains(ColumnName_Number))
                row[ColumnName_Number] = _table.Rows.Count + 1;
            if (_table.Columns.Contains(ColumnName_Time))
                row[ColumnName_Time] = DateTime.Now;
            row[ColumnName_Message] = message;
            _table.Rows.Add(row);
        }

        /// <summary>
        /// Shows the messages in a window that waits to be closed; with onlyIfNotEmpty, an empty log shows nothing.
        /// </summary>
        public static void Show(bool onlyIfNotEmpty)
        {
            if (_table == null || (onlyIfNotEmpty && _table.Rows.Count == 0))
                return;
            using (var form = new Form())
            {
                var grid = new DataGridView
                {
                    AllowUserToAddRows = false,
                    AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
                    BackgroundColor = SystemColors.Control,
                    DataSource = _table,
                    Dock = DockStyle.Fill,
                    Name = "dataGridLog",
                    ReadOnly = true,
                    RowHeadersVisible = false
                };
                form.Controls.Add(grid);
                form.ClientSize = new Size(600, 300);
                form.Name = "FormLoggerByDataTable";
                form.ShowIcon = false;
                form.ShowInTaskbar = false;
                form.StartPosition = FormStartPosition.CenterScreen;
                form.Text = "Log";
                form.TopMost = _topMost;
                form.ShowDialog();
            }
        }

        public static void Dispose()
        {
            _table?.Dispose();
            _table = null;
        }
    }
}
