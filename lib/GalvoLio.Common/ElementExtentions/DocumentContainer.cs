using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.ElementExtentions
{
    /// <summary>
    /// The application a command or a window works in, and the document it works on: a command's
    /// container holds the document that was active when it started; a modeless window's follows the
    /// document the user turns to.
    /// </summary>
    public class DocumentContainer
    {
        private readonly UIDocument _heldUiDocument;
        private readonly bool _followActiveDocument;

        public DocumentContainer(UIApplication uiApp) : this(uiApp, true, false)
        {
        }

        public DocumentContainer(UIApplication uiApp, bool holdActiveDocument, bool followActiveDocument)
        {
            UiApp = uiApp;
            _heldUiDocument = holdActiveDocument ? uiApp.ActiveUIDocument : null;
            _followActiveDocument = followActiveDocument;
        }

        public UIApplication UiApp { get; }

        public UIDocument ActiveUiDocument => _followActiveDocument || _heldUiDocument == null ? UiApp.ActiveUIDocument : _heldUiDocument;

        public Document Document => ActiveUiDocument.Document;
    }
}
