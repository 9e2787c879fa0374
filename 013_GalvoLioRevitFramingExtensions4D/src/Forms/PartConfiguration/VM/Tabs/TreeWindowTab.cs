/*
 * Plain tab with no images, whose TAG and display text are whatever the caller passes to the
 * constructor.
 */
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs
{
    public class TreeWindowTab : TreeViewTabProviderBase
    {
        public TreeWindowTab(string displayName, string tag)
        {
            TAG = tag;
            DisplayName = displayName;
        }
    }
}
