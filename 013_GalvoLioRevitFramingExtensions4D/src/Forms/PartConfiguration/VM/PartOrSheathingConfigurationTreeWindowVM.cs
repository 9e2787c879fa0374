using Autodesk.Revit.DB;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes.Interfaces;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Shared;
using GalvoLio.Wpf.Extensions.ObservableCollections;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM
{
    /// <summary>
    /// The configuration window's model of a part or sheathing configuration: the configuration it edits, under
    /// the split settings node, its sizes shown in the document's length unit.
    /// </summary>
    public class PartOrSheathingConfigurationTreeWindowVM<T> : TreeWindowVM
    {
        public PartOrSheathingConfigurationTreeWindowVM(T configuration, Document document) : base(configuration)
        {
            EffectiveConfigurationVm = configuration;
            TreeNodes.Add(new TreeViewNodeProvider(FramingLocalizationUtils.GetString("globalCaptionSpecialLayout", "Special Layout"),
                new ObservableCollectionEx<ITreeViewTabProvider> { new SplitSettingsTabProvider(configuration as PartConfigurationVM, document) }, "SplitSettings"));
        }

        public T EffectiveConfigurationVm { get; }
    }
}
