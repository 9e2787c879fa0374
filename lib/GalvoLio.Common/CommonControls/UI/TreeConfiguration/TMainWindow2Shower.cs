using System.Collections.Generic;

namespace GalvoLio.CommonControls.UI.TreeConfiguration
{
    /// <summary>
    /// Keeps the configuration a window edits: hands its view model to the window and saves it.
    /// </summary>
    public interface IConfigManager<TVM>
    {
        TVM GetCurentConfigVM();

        /// <summary>
        /// Saves the configuration and makes it the default one.
        /// </summary>
        void SaveAndSetDefaultConfig();
    }

    /// <summary>
    /// Creates a configuration window, or finds the open one of the same id when only one may be open. The window's
    /// Save saves through ConfigManager, its Cancel closes it.
    /// </summary>
    public class TMainWindow2Shower<TVM>
    {
        private static readonly Dictionary<string, TreeConfigMainWindow> OpenWindows = new Dictionary<string, TreeConfigMainWindow>();

        public TMainWindow2Shower(string guid, bool singleInstance)
        {
            if (singleInstance && OpenWindows.TryGetValue(guid, out TreeConfigMainWindow openWindow))
            {
                WasAlreadyOpened = true;
                Form = openWindow;
                Form.Activate();
                return;
            }
            Form = new TreeConfigMainWindow();
            if (singleInstance)
            {
                OpenWindows[guid] = Form;
                Form.Closed += (sender, e) => OpenWindows.Remove(guid);
            }
            Form.buttonSave.Click += (sender, e) => ConfigManager.SaveAndSetDefaultConfig();
            Form.buttonCancel.Click += (sender, e) => Form.Close();
        }

        public TreeConfigMainWindow Form { get; }
        public IConfigManager<TVM> ConfigManager { get; set; }
        public bool WasAlreadyOpened { get; }
    }
}
