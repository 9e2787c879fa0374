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

        /// <summary>
        /// The container of a modeless window: with keepDocument it stays on the document active now, else it
        /// follows the active one; with useActiveView its window works in the active view.
        /// </summary>
        public DocumentContainer(UIApplication uiApp, bool keepDocument, bool useActiveView) : this(uiApp)
        {
            _keptDocument = keepDocument ? uiApp.ActiveUIDocument : null;
            UseActiveView = useActiveView;
        }

        private readonly UIDocument _keptDocument;

        public UIApplication UiApp { get; }

        public bool UseActiveView { get; }

        public UIDocument ActiveUiDocument => _keptDocument ?? UiApp.ActiveUIDocument;

        public Document Document => ActiveUiDocument.Document;
    }
}
