using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace GalvoLio.Utilities
{
	public static class DgvUtils
	{
		/// <summary>
		/// Sizes each visible column (but those named in columnsToSkip) to its header and cells, plus the padding.
		/// </summary>
		public static void SetAutoColumnWidths(this DataGridView grid, System.Collections.Generic.List<string> columnsToSkip, int padding)
		{
			foreach (DataGridViewColumn column in grid.Columns)
			{
				if (!column.Visible || (columnsToSkip != null && columnsToSkip.Contains(column.Name)))
					continue;
				column.Width = column.GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, true) + padding;
			}
		}

		public static void SetDataGridViewRowCellsSelected(DataGridViewRow row, bool selected)
		{
			foreach (DataGridViewCell cell in row.Cells)
				cell.Selected = selected;
		}

		/// <summary>
		/// Moves the current cell off the row, to the first other visible row, so that the row can be hidden.
		/// </summary>
		public static void SetDataGridViewCurrentCell(DataGridView grid, int rowIndex)
		{
			DataGridViewRow other = grid.Rows.Cast<DataGridViewRow>().FirstOrDefault(r => r.Index != rowIndex && r.Visible);
			DataGridViewCell cell = other?.Cells.Cast<DataGridViewCell>().FirstOrDefault(c => c.Visible);
			grid.CurrentCell = cell;
		}
	}

	public static class DataSetUtilities
	{
		/// <summary>
		/// The text as a quoted value of a row filter may hold it.
		/// </summary>
		public static string SqlEncode(string value)
		{
			return value.Replace("'", "''");
		}
	}

	public static class DataTableUtils
	{
		/// <summary>
		/// The value in the column of the first row whose key column holds the key; null when no row does.
		/// </summary>
		public static object GetValueObject(this DataTable table, string keyColumn, string keyValue, string valueColumn)
		{
			DataRow row = table.Rows.Cast<DataRow>().FirstOrDefault(r => r[keyColumn]?.ToString() == keyValue);
			return row?[valueColumn];
		}
	}
}
