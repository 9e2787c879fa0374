using System.Windows;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Events;

namespace GalvoLio.Common.UI
{
    /// <summary>
    /// Closes a modeless window when the user turns to another document, as the window works on the
    /// document it was opened for.
    /// </summary>
    public class ModlessWindowDocumentChangingHelper
    {
        private readonly UIApplication _uiApp;
        private readonly Document _document;
        private Window _window;

        public ModlessWindowDocumentChangingHelper(Window window, UIApplication uiApp)
        {
            _uiApp = uiApp;
            _document = uiApp.ActiveUIDocument.Document;
            _uiApp.ViewActivated += OnViewActivated;
            SetWindow(window);
        }

        public void SetWindow(Window window)
        {
            _window = window;
            _window.Closed += (sender, args) => _uiApp.ViewActivated -= OnViewActivated;
        }

        private void OnViewActivated(object sender, ViewActivatedEventArgs args)
        {
            if (args.Document != _document)
                _window?.Close();
        }
    }
}
