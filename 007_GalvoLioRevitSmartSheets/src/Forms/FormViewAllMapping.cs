/*
 * Builds an editable grid where each row maps one new sheet to a chosen view per template view,
 * then returns that mapping as nested lists. The constructor adds one combo-box grid column and
 * one matching DataTable column per template, a hidden row 0 holding the templates themselves and
 * one empty row, then binds the table to the grid. CellBeginEdit records the cell's current value
 * so that the combo handler can skip unchanged selections and write new ones into the bound row.
 * ViewMap reads every row after row 0 back, resolving text cells through _views.
 */
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.SmartSheets.Classes;
using Tallenex.Mui;
using System.Data;

namespace GalvoLio.Revit.SmartSheets.Forms;

internal partial class FormViewAllMapping : Form
{
	/// <summary>
	/// Keyed by template DisplayName; Add throws if two templates share a display name.
	/// </summary>
	readonly Dictionary<string, ViewInfo> _views = [];
	/// <summary>
	/// Shared sentinel compared by reference in IsEmpty; as each column's DataSourceNullValue it
	/// also stands in for null cells.
	/// </summary>
	ViewInfo _emptyData = new ViewInfo { Name = Localization.GetString("lbEmptyPlus") };
	readonly DataTable _data = new();
	ViewInfo _oldValue;
	/// <summary>
	/// Set while a selection is being written back, so that a SelectedIndexChanged raised by that
	/// write is ignored.
	/// </summary>
	bool _isEditing;
	IEnumerable<ViewInfo> _templatesViews;

	public FormViewAllMapping()
	{
		InitializeComponent();
		if (!DesignMode)
		{
			Localization.SetControlsText(this);
		}
	}

	/// <summary>
	/// Column 0 holds the sheet name and column i (1-based) holds template i-1, with the same index
	/// in the grid and the table.
	/// </summary>
	public FormViewAllMapping(IEnumerable<ViewInfo> templateViews, SheetGeneratorInfo config) : this()
	{
		_data.Columns.Add(GlobalConstantsSS.ColumnName_SheetName, typeof(string));

		dgMap.AutoGenerateColumns = false;
		dgMap.Columns.Add(GlobalConstantsSS.ColumnName_SheetName, Localization.GetString("lbSheetName"));
		dgMap.Columns[0].DataPropertyName = GlobalConstantsSS.ColumnName_SheetName;
		dgMap.Columns[0].DefaultCellStyle.BackColor = System.Drawing.SystemColors.ControlLight;
		dgMap.Columns[0].Visible = false;
		_templatesViews = templateViews;

		int templatesCount = templateViews.Count();
		var templateRow = _data.Rows.Add();
		templateRow[0] = Localization.GetString("lbTemplatePlus");

		for (int i = 1; i <= templatesCount; i++)
		{
			ViewInfo item = templateViews.ElementAt(i - 1);

			DataGridViewComboBoxColumn column = new()
			{
				DisplayMember = GlobalConstantsSS.ColumnName_DisplayName
			};
			// Items are the empty sentinel, a Duplicate-action clone of this template and every
			// configured view; Sorted reorders them afterwards.
			column.Items.Add(_emptyData);
			ViewInfo cloneIterm = item.Clone();
			cloneIterm.Action = ViewInfo.ViewInfoAction.Duplicate;
			column.Items.Add(cloneIterm);

			column.DefaultCellStyle.DataSourceNullValue = _emptyData;

			foreach (ViewInfo view in config.Views)
			{
				column.Items.Add(view);
			}

			column.Sorted = true;
			column.Name = GlobalConstantsSS.ColumnName_View + i;
			column.HeaderText = item.DisplayName;
			column.DataPropertyName = GlobalConstantsSS.ColumnName_View + i;
			dgMap.Columns.Add(column);

			DataColumn dataColumn = new(GlobalConstantsSS.ColumnName_View + i, typeof(ViewInfo));
			_data.Columns.Add(dataColumn);
			templateRow[i] = item;

			_views.Add(item.DisplayName, item);
		}
		// AddEmptyRow writes by index, so 1 must be the index of the row it just added.
		AddEmptyRow(1);
		dgMap.DataSource = _data;

		dgMap.Rows[0].ReadOnly = true;
		dgMap.Columns[0].ReadOnly = true;
		dgMap.Columns[0].AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells;
		// Moves the current row off row 0 before hiding it, because the current row cannot be made
		// invisible.
		BindingContext[_data].Position = 1;
		dgMap.Rows[0].Visible = false;
	}

	private void AddEmptyRow(int rowNum)
	{
		var row = _data.Rows.Add();
		row[0] = Localization.GetString("lbNewDrawing");

		for (int i = 0; i < _data.Columns.Count; i++)
		{
			_data.Rows[rowNum][i] = _emptyData;
		}
	}

	/// <summary>
	/// Builds one list per row after row 0, with one entry per view column and null for empty
	/// cells.
	/// </summary>
	public List<List<ViewInfo>> ViewMap
	{
		get
		{
			var result = new List<List<ViewInfo>>();
			for (int curRow = 1; curRow < _data.Rows.Count; curRow++)
			{
				var rowViews = new List<ViewInfo>();
				for (int curCol = 1; curCol < _data.Columns.Count; curCol++)
				{
					ViewInfo view = null;
					if (_data.Rows[curRow][curCol] is ViewInfo)
					{
						view = _data.Rows[curRow][curCol] as ViewInfo;
					}
					else if (_data.Rows[curRow][curCol] is string)
					{
						if (_views.ContainsKey((string)_data.Rows[curRow][curCol]))
						{
							view = _views[(string)_data.Rows[curRow][curCol]];
						}
						else
						{
							// A text cell whose value, with DuplicatePrefix removed, matches a
							// template name becomes a Duplicate clone; unmatched text yields null.
							string key = ((string)_data.Rows[curRow][curCol]).Replace(ViewInfo.DuplicatePrefix, string.Empty);
							if (_views.ContainsKey(key))
							{
								view = _views[key].Clone();
								view.Action = ViewInfo.ViewInfoAction.Duplicate;
							}
						}

					}
					// IsEmpty counts null, a blank Type or the sentinel as empty.
					rowViews.Add(IsEmpty(view) ? null : view);
				}

				result.Add(rowViews);
			}

			return result;
		}
	}

	private void dgMap_EditingControlShowing(object sender, DataGridViewEditingControlShowingEventArgs e)
	{
		if (e.Control is ComboBox comboBox)
		{
			// The grid reuses its editing control, so removing first keeps exactly one handler
			// attached.
			comboBox.SelectedIndexChanged -= comboBox_SelectedIndexChanged;
			comboBox.SelectedIndexChanged += comboBox_SelectedIndexChanged;
		}
	}

	bool IsEmpty(ViewInfo view)
	{
		bool result = true;
		if (view != null && !string.IsNullOrEmpty(view.Type) && view != _emptyData)
		{
			result = false;
		}

		return result;
	}

	bool IsCellEmpty(DataGridViewCell cell)
	{
		bool result = true;
		if (cell != null && cell.Value != null)
		{
			if (cell.Value is ViewInfo)
			{
				ViewInfo view = (ViewInfo)cell.Value;
				result = IsEmpty(view);
			}
			else if (cell.Value is string)
			{
				string title = (string)cell.Value;
				// Text cells count as empty when blank or equal to the sentinel's DisplayName.
				if (!string.IsNullOrEmpty(title) && !string.Equals(title, _emptyData.DisplayName))
				{
					result = false;
				}
			}
		}

		return result;
	}

	private void comboBox_SelectedIndexChanged(object sender, EventArgs e)
	{
		if (!_isEditing)
		{
			var comboBox = (ComboBox)sender;
			// Compares by reference, so re-selecting the value held when editing began writes
			// nothing.
			if (_oldValue != (ViewInfo)(comboBox).SelectedItem)
			{
				_isEditing = true;
				ViewInfo view = null;
				try
				{
					view = (ViewInfo)(comboBox).SelectedItem;
					// Assigns the selection under the column's DataPropertyName on the row
					// returned by GetBoundRow, without waiting for the edit to commit.
					dgMap.CurrentCell.OwningRow.GetBoundRow()[dgMap.CurrentCell.OwningColumn.DataPropertyName] = view;
				}
				finally
				{
					_isEditing = false;
					_oldValue = view;
				}
			}
		}
	}

	private void dgMap_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
	{
		_oldValue = null;

		if (dgMap.Rows[e.RowIndex].Cells[e.ColumnIndex].Value is ViewInfo)
		{
			_oldValue = dgMap.Rows[e.RowIndex].Cells[e.ColumnIndex].Value as ViewInfo;
		}
		else if (dgMap.Rows[e.RowIndex].Cells[e.ColumnIndex].Value is string)
		{
			if (_views.ContainsKey((string)dgMap.Rows[e.RowIndex].Cells[e.ColumnIndex].Value))
			{
				_oldValue = _views[(string)dgMap.Rows[e.RowIndex].Cells[e.ColumnIndex].Value];
			}
		}
	}

	private void dgMap_DataBindingComplete(object sender, DataGridViewBindingCompleteEventArgs e)
	{
		// Rebinding can show row 0 again, so it is hidden after each binding completes.
		dgMap.Rows[0].DefaultCellStyle.BackColor = System.Drawing.Color.Khaki;
		try
		{
			// Hide the template row (first row)
			dgMap.Rows[0].Visible = false;
		}
		catch
		{
		}
	}

	/// <summary>
	/// Handling this event keeps the grid from showing its default error dialog for values it
	/// cannot format or parse.
	/// </summary>
	private void dgMap_DataError(object sender, DataGridViewDataErrorEventArgs e)
	{
	}

	private void buttonOK_Click(object sender, EventArgs e)
	{
		DialogResult = DialogResult.OK;
		Close();
	}

	private void buttonCancel_Click(object sender, EventArgs e)
	{
		DialogResult = DialogResult.Cancel;
		Close();
	}

	private void FormViewAllMapping_Load(object sender, EventArgs e)
	{
		MyGUI.SetFormLocationByMouse(this);
	}
}
