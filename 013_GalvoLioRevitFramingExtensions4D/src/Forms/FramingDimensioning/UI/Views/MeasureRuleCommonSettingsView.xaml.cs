/*
 * Loads the shared measure-rule settings control and makes its OrderedMeasureDetails element both
 * a drag source and a drop target, so items can be dragged within it.
 */
using System.Windows.Controls;
using GongSolutions.Wpf.DragDrop;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Views
{
    public partial class MeasureRuleCommonSettingsView : UserControl
    {
        public MeasureRuleCommonSettingsView()
        {
            InitializeComponent();
            DragDrop.SetIsDragSource(OrderedMeasureDetails, true);
            DragDrop.SetIsDropTarget(OrderedMeasureDetails, true);
        }
    }
}
