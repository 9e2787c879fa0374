/*
 * Loads this user control's XAML; the code-behind adds nothing else.
 */
using System.Windows;
using System.Windows.Controls;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Views
{
    public partial class MeasureDetailsView : UserControl
	{
        public MeasureDetailsView()
        {
            InitializeComponent();
        }
    }
}
