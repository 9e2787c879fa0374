using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Common.Excecutors.AppDomainBasedStatic;
using GalvoLio.ElementExtentions;

namespace GalvoLio.Revit.Extentions.BIDGUI.ElementViewController
{
    public enum FormDialogType
    {
        Modal,
        Modeless,
        ModelessExternalEvent
    }

    /// <summary>
    /// Isolates elements in, and unhides elements of, the view a window works in; a modeless window's work runs as a
    /// task of its domain.
    /// </summary>
    public class ElementViewControl
    {
        private readonly DocumentContainer _documentContainer;

        public ElementViewControl(DocumentContainer documentContainer)
        {
            _documentContainer = documentContainer;
        }

        public FormDialogType FormDialogType { get; set; } = FormDialogType.Modal;
        public string ModelessDomainName { get; set; } = "";

        /// <summary>
        /// Unhide what is hidden in the view before isolating.
        /// </summary>
        public bool UnhideOnIsolate { get; set; }

        /// <summary>
        /// Unhiding ends the isolation only; it leaves elements hidden one by one hidden.
        /// </summary>
        public bool UnhideCategoriesOnly { get; set; }

        private View View => _documentContainer.UseActiveView ? _documentContainer.ActiveUiDocument.ActiveView : _documentContainer.ActiveUiDocument.Document.ActiveView;

        /// <summary>
        /// Shows only the elements in the view, until the isolation ends.
        /// </summary>
        public void InitIsolateElements(List<Element> elements)
        {
            Run(() =>
            {
                if (UnhideOnIsolate)
                    UnhideElements();
                View.IsolateElementsTemporary(elements.Select(x => x.Id).ToList());
            });
        }

        public void UnhideHiddenElementsWithTask()
        {
            Run(() =>
            {
                View.DisableTemporaryViewMode(TemporaryViewMode.TemporaryHideIsolate);
                if (!UnhideCategoriesOnly)
                    UnhideElements();
            });
        }

        private void UnhideElements()
        {
            var view = View;
            var hidden = new FilteredElementCollector(view.Document).WhereElementIsNotElementType().Where(x => view.IsElementHidden(x.Id)).Select(x => x.Id).ToList();
            if (hidden.Count == 0)
                return;
            using (var transaction = new Transaction(view.Document, "Unhide"))
            {
                transaction.Start();
                view.UnhideElements(hidden);
                transaction.Commit();
            }
        }

        private void Run(System.Action action)
        {
            if (FormDialogType == FormDialogType.Modal)
                action();
            else
                TaskExecutor.ExecuteTaskModalOrModless(action, ModelessDomainName);
        }
    }
}
