/*
 * Loads this user control's XAML; code-behind adds nothing else.
 */
using System.Windows.Controls;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Views
{
    public partial class GroupingView : UserControl
    {
        public GroupingView()
        {
            InitializeComponent();
        }
    }
}
