using System.Windows;

namespace GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.UI.Views
{
    public partial class SortMarkQrBarcodeMainView : Window
    {
        public SortMarkQrBarcodeMainView()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Closes the dialog, accepted or not, as its view model asks.
        /// </summary>
        public void CloseView(bool accepted)
        {
            DialogResult = accepted;
        }
    }
}
