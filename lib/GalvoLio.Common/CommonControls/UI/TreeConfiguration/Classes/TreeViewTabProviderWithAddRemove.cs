/*
 * Adds to the base tab the actions and checks by which a tab is added again or removed, held in
 * WeakAction and WeakFunc wrappers, together with a group box caption, a flag for the outer image
 * and a free Data slot. The class only keeps these and calls none of them.
 */
using GalvoLio.Wpf.Extensions.EventsHandlers.WeakAction;

namespace GalvoLio.CommonControls.UI.TreeConfiguration.Classes
{
    /// <summary>
    /// A tab that the tree can add again or remove, through the actions its owner hands in, when the
    /// owner's checks allow it.
    /// </summary>
    public class TreeViewTabProviderWithAddRemove : TreeViewTabProviderBase
    {
        /// <summary>
        /// Without checks, CanAddTab and CanRemoveTab are null, so their readers must allow for
        /// null.
        /// </summary>
        public TreeViewTabProviderWithAddRemove(WeakAction<TreeViewTabProviderWithAddRemove> addTabAction,
            WeakAction<TreeViewTabProviderWithAddRemove> removeTabAction)
            : this(addTabAction, removeTabAction, null, null)
        {
        }

        public TreeViewTabProviderWithAddRemove(WeakAction<TreeViewTabProviderWithAddRemove> addTabAction,
            WeakAction<TreeViewTabProviderWithAddRemove> removeTabAction, WeakFunc<bool> canAddTab,
            WeakFunc<bool> canRemoveTab)
        {
            AddTabAction = addTabAction;
            RemoveTabAction = removeTabAction;
            CanAddTab = canAddTab;
            CanRemoveTab = canRemoveTab;
        }

        public WeakAction<TreeViewTabProviderWithAddRemove> AddTabAction { get; }
        public WeakAction<TreeViewTabProviderWithAddRemove> RemoveTabAction { get; }
        public WeakFunc<bool> CanAddTab { get; }
        public WeakFunc<bool> CanRemoveTab { get; }

        public string GroupBoxDisplayName { get; set; }
        public bool TabOutterImageVisible { get; set; } = true;
        public object Data { get; set; }
    }
}
