/*
 * Builds a Windows Forms dialog in code around a single-selection list of the view model's items
 * and shows it modally. Each list entry carries its DisplayModel in Tag, so the picked entry is
 * read back without a lookup, written to the view model's SelectedItem, and its Value returned.
 * Cancel, Esc, closing the window, or OK with nothing selected all return default(T), e.g. null
 * for a class or 0 for int, and leave SelectedItem as it was.
 */
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using GalvoLio.Common.Model;
using Tallenex.Mui;

namespace GalvoLio.CommonControls.UI.GetValueViews
{
    /// <summary>
    /// Asks the user to pick one item of a list: the picked item's value, or the type's default when the
    /// dialog is closed without one.
    /// </summary>
    public class SelectItemWithListViewShower<T>
    {
        private readonly SelectItemViewModel<T> _viewModel;
        private readonly string _title;

        public SelectItemWithListViewShower(SelectItemViewModel<T> viewModel, string title)
        {
            _viewModel = viewModel;
            _title = title;
        }

        /// <summary>
        /// NoInlining keeps Show as its own frame, so Assembly.GetCallingAssembly inside it gives
        /// the assembly of Show's caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public T Show()
        {
            using (var form = new Form { Name = "SelectItemWithListView", Text = _title, Width = 360, Height = 320, StartPosition = FormStartPosition.CenterScreen, MinimizeBox = false, MaximizeBox = false, ShowInTaskbar = false })
            {
                var listView = new ListView { Name = "listViewItems", Dock = DockStyle.Fill, View = View.List, MultiSelect = false, HideSelection = false };
                foreach (var item in _viewModel.Items)
                    listView.Items.Add(new ListViewItem(item.DisplayName) { Tag = item });
                // A double click picks the item at once.
                listView.ItemActivate += (sender, args) => form.DialogResult = DialogResult.OK;

                var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 36 };
                var cancel = new Button { Name = "buttonCancel", Text = "Cancel", DialogResult = DialogResult.Cancel };
                var ok = new Button { Name = "buttonOk", Text = "OK", DialogResult = DialogResult.OK };
                // RightToLeft flow puts the first control at the right edge: Cancel at the right,
                // OK to its left.
                buttons.Controls.AddRange(new Control[] { cancel, ok });
                form.Controls.Add(listView);
                form.Controls.Add(buttons);
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                Localization.SetControlsText(form, Assembly.GetCallingAssembly());

                // A non-OK result or an empty selection ends here.
                if (form.ShowDialog() != DialogResult.OK || listView.SelectedItems.Count == 0)
                    return default;
                _viewModel.SelectedItem = (DisplayModel<T>)listView.SelectedItems[0].Tag;
                return _viewModel.SelectedItem.Value;
            }
        }
    }
}
