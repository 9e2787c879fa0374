using System.ComponentModel;
using System.Data;
using System.Windows.Controls;

namespace GalvoLio.Utilities.DataGridViewUtils
{
    /// <summary>
    /// Sorts a WPF data grid over a data view by the clicked column, turning the direction on each click.
    /// </summary>
    public class DataGridSort
    {
        public void SortHandler(object sender, DataGridSortingEventArgs e)
        {
            if (!(sender is DataGrid grid) || !(grid.ItemsSource is DataView view))
                return;
            ListSortDirection direction = e.Column.SortDirection == ListSortDirection.Ascending ? ListSortDirection.Descending : ListSortDirection.Ascending;
            view.Sort = "[" + e.Column.SortMemberPath + "] " + (direction == ListSortDirection.Ascending ? "ASC" : "DESC");
            e.Column.SortDirection = direction;
            e.Handled = true;
        }
    }
}
