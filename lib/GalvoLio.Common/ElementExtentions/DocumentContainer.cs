using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.ElementExtentions
{
    /// <summary>
    /// The application a command or a window works in, and its active document.
    /// </summary>
    public class DocumentContainer
    {
        public DocumentContainer(UIApplication uiApp)
        {
            UiApp = uiApp;
        }

        public UIApplication UiApp { get; }

        public UIDocument ActiveUiDocument => UiApp.ActiveUIDocument;

        public Document Document => ActiveUiDocument.Document;
    }
}
