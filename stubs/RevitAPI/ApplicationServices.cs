// Stand-in for the Revit API: the application objects.
using System.Collections.Generic;
using System.Xml.Linq;
using System;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Events;

namespace Autodesk.Revit.ApplicationServices
{
    public partial class Application
    {
        public string VersionNumber => "2024";

        public string LoginUserId => System.Environment.UserName;

        /// <summary>Revit raises these when a model is closed; the stand-in's host closes none.</summary>
        public event EventHandler<DocumentClosingEventArgs> DocumentClosing;
        public event EventHandler<DocumentClosedEventArgs> DocumentClosed;

        /// <summary>Opens a model from the stand-in's plain XML model file.</summary>
        public Document OpenDocumentFile(string path)
        {
            var document = new Document(this) { PathName = path };
            document.Load(XElement.Load(path));
            return document;
        }
    }

    public partial class ControlledApplication
    {
        private IDictionary<string, string> _libraryPaths = new Dictionary<string, string>();

        public IDictionary<string, string> GetLibraryPaths() => new Dictionary<string, string>(_libraryPaths);

        public void SetLibraryPaths(IDictionary<string, string> paths) => _libraryPaths = new Dictionary<string, string>(paths);
    }
}

namespace Autodesk.Revit.DB.Events
{
    public partial class DocumentClosingEventArgs : EventArgs
    {
    }

    public partial class DocumentClosedEventArgs : EventArgs
    {
    }
}
