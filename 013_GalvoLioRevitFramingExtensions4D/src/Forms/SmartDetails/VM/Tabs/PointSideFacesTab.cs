/*
 * Builds a tab for the point side faces tree, with the same construction as the end faces tab. The
 * four delegates are handed to the base class unchanged, and only the tag and the inner image file
 * name differ.
 */
using System;
using System.Runtime.InteropServices;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using GalvoLio.Wpf.Extensions.EventsHandlers.WeakAction;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.SmartDetails.VM.Tabs;

public class PointSideFacesTab : MouseMoveChangeImageTabBase
{
    /// <summary>
    /// Import of the GDI DeleteObject call, which releases a GDI object handle and returns false
    /// when the handle cannot be freed.
    /// </summary>
    [DllImport("gdi32.dll", EntryPoint = "DeleteObject")]
    public static extern bool DeleteObject(IntPtr hObject);

    public PointSideFacesTab(WeakAction<TreeViewTabProviderWithAddRemove> addTabAction
        , WeakAction<TreeViewTabProviderWithAddRemove> removeTabAction
        , WeakFunc<bool> canAddTab
        , WeakFunc<bool> canRemoveTab)
        : base(addTabAction, removeTabAction, canAddTab, canRemoveTab)
    {
        TAG = "PointSideFacesTab";
        // Same resource folder as the end faces tab; this tab's image name is passed through
        // LocalizedFileNameProvider before the pack URI is assembled.
        TabInnerImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\SmartDetails\\Resources\\Images\\Tabs\\" +
                        LocalizedFileNameProvider.GetLocalizedFileName("PointSideFacesTree_Tab1_2D_X.png");
    }
}
