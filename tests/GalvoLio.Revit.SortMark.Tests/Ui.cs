using System.Linq;
using System.Windows.Forms;

namespace GalvoLio.Revit.SortMark.Tests
{
    /// <summary>
    /// The list picker's answer.
    /// </summary>
    internal static class Ui
    {
        /// <summary>
        /// Picks the item of that text in the list picker.
        /// </summary>
        public static Step Pick(string text) => OnNamed("SelectItemWithListView", f =>
        {
            f.Find<ListView>("listViewItems").Items.Cast<ListViewItem>().First(i => i.Text == text).Selected = true;
            f.Press("buttonOk");
        });
    }
}
