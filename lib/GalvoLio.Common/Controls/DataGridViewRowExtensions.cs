using System.Data;
using System.Windows.Forms;

namespace GalvoLio.Revit.Extentions.Common.Controls
{
    public static class DataGridViewRowExtensions
    {
        /// <summary>
        /// The data row a bound grid row shows; null for an unbound row.
        /// </summary>
        public static DataRow GetBoundRow(this DataGridViewRow row)
        {
            return (row.DataBoundItem as DataRowView)?.Row;
        }
    }
}
