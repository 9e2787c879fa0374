// Stand-in for the Revit API: the user interface side (commands, documents, picks).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI.Selection;

namespace Autodesk.Revit.UI
{
    public enum Result { Failed = -1, Succeeded = 0, Cancelled = 1 }

    public interface IExternalCommand
    {
        Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements);
    }

    public interface IExternalCommandAvailability
    {
        bool IsCommandAvailable(UIApplication applicationData, CategorySet selectedCategories);
    }

    public interface IExternalApplication
    {
        Result OnStartup(UIControlledApplication application);
        Result OnShutdown(UIControlledApplication application);
    }

    public partial class ExternalCommandData
    {
        public ExternalCommandData(UIApplication application) { Application = application; }
        public UIApplication Application { get; }
    }

    public partial class UIApplication
    {
        public UIApplication(ApplicationServices.Application application)
        {
            Application = application;
            _session = this;
        }

        public ApplicationServices.Application Application { get; }
        public UIDocument ActiveUIDocument { get; private set; }

        /// <summary>Revit raises Idling between commands; the stand-in's host runs one command and raises none.</summary>
        public event EventHandler<Events.IdlingEventArgs> Idling;

        /// <summary>Raised when the view of a document that is opened becomes the active one.</summary>
        public event EventHandler<Events.ViewActivatedEventArgs> ViewActivated;

        public UIDocument OpenAndActivateDocument(string path)
        {
            var previous = ActiveUIDocument?.Document.ActiveView;
            ActiveUIDocument = new UIDocument(Application.OpenDocumentFile(path));
            ViewActivated?.Invoke(this, new Events.ViewActivatedEventArgs(ActiveUIDocument.Document) { PreviousActiveView = previous });
            return ActiveUIDocument;
        }
    }

    public partial class UIDocument
    {
        public UIDocument(Document document)
        {
            Document = document;
            Selection = new Selection.Selection(document);
        }

        public Document Document { get; }
        public Selection.Selection Selection { get; }
        public View ActiveView
        {
            get => Document.ActiveView;
            set
            {
                Document._activeView = value;
                Document._openViews.Add(value);
            }
        }

        /// <summary>The views opened in windows: each view made active that is still in the model.</summary>
        public IList<UIView> GetOpenUIViews() =>
            Document._openViews.Append(Document.ActiveView).Where(v => v != null && Document.Contains(v)).Distinct().Select(v => new UIView(Document, v.Id)).ToList();
        /// <summary>
        /// Does nothing in this stub, while Revit redraws the active view.
        /// </summary>
        public void RefreshActiveView() { }
        /// <summary>
        /// Does nothing in this stub, while Revit shows the element to the user in a view.
        /// </summary>
        public void ShowElements(ElementId elementId) { }
    }
    public partial class UIView
    {
        private readonly Document _document;

        internal UIView(Document document, ElementId viewId)
        {
            _document = document;
            ViewId = viewId;
        }

        public ElementId ViewId { get; }

        /// <summary>Closes the view's window; the active view's is not closed.</summary>
        public void Close()
        {
            if (_document.ActiveView?.Id != ViewId)
                _document._openViews.RemoveAll(v => v.Id == ViewId);
        }

        /// <summary>The stand-in draws no windows: there is nothing to zoom.</summary>
        public void ZoomAndCenterRectangle(XYZ viewCorner1, XYZ viewCorner2) { }
    }

    public enum TaskDialogResult { None = 0, Ok = 1, Cancel = 2, Yes = 6, No = 7, Close = 8 }

    /// <summary>Writes the dialog to the console, where nobody can answer it: it closes.</summary>
    public partial class TaskDialog
    {
        public static TaskDialogResult Show(string title, string mainInstruction)
        {
            Console.WriteLine("[TaskDialog] " + title + ": " + mainInstruction);
            return TaskDialogResult.Close;
        }
    }
}

namespace Autodesk.Revit.UI.Events
{
    public partial class IdlingEventArgs : EventArgs
    {
    }

    public partial class ViewActivatedEventArgs : EventArgs
    {
        internal ViewActivatedEventArgs(Document document)
        {
            Document = document;
            CurrentActiveView = document.ActiveView;
        }

        public Document Document { get; }
        public View PreviousActiveView { get; internal set; }
        public View CurrentActiveView { get; internal set; }
    }
}

namespace Autodesk.Revit.UI.Selection
{
    public enum ObjectType { Element = 1, Face = 4 }

    public interface ISelectionFilter
    {
        bool AllowElement(Element elem);
        bool AllowReference(Reference reference, XYZ position);
    }

    /// <summary>
    /// Picks are answered from a queue that the host (or a test) fills: "12" is element 12, "12/0" face 0 of
    /// element 12, "12/0@1:2:3" a point on that face, "12,13" several elements for PickObjects, and "1:2:3"
    /// a point for PickPoint. "Esc", or an empty queue, is the user pressing Esc.
    /// </summary>
    public partial class Selection
    {
        private readonly Document _document;
        private readonly Queue<string> _picks = new Queue<string>();
        private List<ElementId> _selected = new List<ElementId>();

        internal Selection(Document document) { _document = document; }

        public void QueuePick(string answer) => _picks.Enqueue(answer);

        public ICollection<ElementId> GetElementIds() => _selected.ToList();

        public void SetElementIds(ICollection<ElementId> elementIds) => _selected = elementIds.ToList();

        public Reference PickObject(ObjectType objectType, ISelectionFilter filter, string statusPrompt)
        {
            while (true)
            {
                var references = ReadReferences(Next(statusPrompt), objectType);
                var allowed = references.Where(r => Allows(filter, r)).ToList();
                if (allowed.Count > 0)
                    return allowed[0];
            }
        }

        public IList<Reference> PickObjects(ObjectType objectType, ISelectionFilter filter, string statusPrompt) =>
            ReadReferences(Next(statusPrompt), objectType).Where(r => Allows(filter, r)).ToList();

        public IList<Reference> PickObjects(ObjectType objectType, string statusPrompt) => PickObjects(objectType, null, statusPrompt);

        public XYZ PickPoint(string statusPrompt)
        {
            var view = _document.ActiveView;
            if ((view?.ViewType == ViewType.Section || view?.ViewType == ViewType.Elevation) && view.SketchPlane == null)
                throw new Exceptions.InvalidOperationException("The active view has no work plane.");
            return ReadPoint(Next(statusPrompt));
        }

        private string Next(string prompt)
        {
            Console.WriteLine("[Pick] " + prompt);
            if (_picks.Count == 0 || _picks.Peek() == "Esc")
            {
                if (_picks.Count > 0)
                    _picks.Dequeue();
                throw new Exceptions.OperationCanceledException("The user aborted the pick operation.");
            }
            return _picks.Dequeue();
        }

        private bool Allows(ISelectionFilter filter, Reference reference)
        {
            if (filter == null)
                return true;
            var element = _document.GetElement(reference.ElementId);
            // As in Revit, a picked face must pass both the element and the reference check.
            var allowed = filter.AllowElement(element) && (reference.FaceIndex < 0 || filter.AllowReference(reference, reference.GlobalPoint));
            if (!allowed)
                Console.WriteLine("[Pick] element " + reference.ElementId + " is not allowed here");
            return allowed;
        }

        /// <summary>
        /// The objectType argument is ignored: the answer text alone decides whether a reference is
        /// to a whole element or to a face, while Revit lets the user pick only the kind of object
        /// that was asked for.
        /// </summary>
        private List<Reference> ReadReferences(string answer, ObjectType objectType)
        {
            var result = new List<Reference>();
            foreach (var part in answer.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var at = part.Split('@');
                var ids = at[0].Split('/');
                var id = new ElementId(int.Parse(ids[0], CultureInfo.InvariantCulture));
                if (_document.GetElement(id) == null)
                    throw new Exceptions.ArgumentException("The model has no element " + id + ".");
                var face = ids.Length > 1 ? int.Parse(ids[1], CultureInfo.InvariantCulture) : -1;
                result.Add(new Reference(id, face, at.Length > 1 ? ReadPoint(at[1]) : null));
            }
            return result;
        }

        private static XYZ ReadPoint(string text)
        {
            var c = text.Split(':').Select(s => double.Parse(s, CultureInfo.InvariantCulture)).ToArray();
            return new XYZ(c[0], c[1], c[2]);
        }
    }
}
