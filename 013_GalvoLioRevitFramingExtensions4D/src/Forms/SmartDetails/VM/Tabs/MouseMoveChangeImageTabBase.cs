using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;
using GalvoLio.Wpf.Extensions.EventsHandlers.WeakAction;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.SmartDetails.VM.Tabs;

/// <summary>
/// A smart-details tab that its tree adds and removes, when the tree's checks allow it.
/// </summary>
public class MouseMoveChangeImageTabBase : TreeViewTabProviderWithAddRemove
{
    public MouseMoveChangeImageTabBase(WeakAction<TreeViewTabProviderWithAddRemove> addTabAction
        , WeakAction<TreeViewTabProviderWithAddRemove> removeTabAction
        , WeakFunc<bool> canAddTab
        , WeakFunc<bool> canRemoveTab)
        : base(addTabAction, removeTabAction, canAddTab, canRemoveTab)
    {
    }
}
