using System.Diagnostics;
using System.Windows;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;
using GalvoLio.ElementExtentions;

namespace GalvoLio.CommonControls.UI.TreeConfiguration
{
    /// <summary>
    /// A configuration window: the configuration's tree, the selected node's tabs, and its buttons.
    /// </summary>
    public partial class TreeConfigMainWindow : Window
    {
        public TreeConfigMainWindow()
        {
            InitializeComponent();
        }

        public string HelpUrl { get; set; }

        /// <summary>
        /// The document the configuration's tabs read from.
        /// </summary>
        public DocumentContainer DocHolder { get; set; }

        public void BindCurrentConfig(TreeWindowVM configVm)
        {
            DataContext = configVm;
        }

        public void SetOkDialogResultAndClose()
        {
            DialogResult = true;
            Close();
        }

        private void buttonHelp_Click(object sender, RoutedEventArgs e)
        {
            if (!string.IsNullOrEmpty(HelpUrl))
                Process.Start(HelpUrl);
        }
    }
}
