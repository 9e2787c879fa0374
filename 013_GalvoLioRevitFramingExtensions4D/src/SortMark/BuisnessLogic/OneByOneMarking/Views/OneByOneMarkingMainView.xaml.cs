/*
 * Binds the one-by-one marking window to the view model it is given, which supplies all of its
 * data and commands.
 */
using System.Windows;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.ViewModels;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Views
{
    public partial class OneByOneMarkingMainView : Window
    {
        public OneByOneMarkingMainView(OneByOneMarkingViewModel viewModel)
        {
            InitializeComponent();
            DataContext = viewModel;
        }
    }
}
