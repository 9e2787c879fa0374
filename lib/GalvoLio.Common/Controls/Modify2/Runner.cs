/*
 * Opens the Modify2 browser window on the elements of chosen categories, and runs deferred actions
 * through a static task queue. CreateForm resolves the categories, loads the saved column choice
 * for the first category, and gives the window a LoadData delegate that collects the elements
 * again and calls FillData. Only the modal path calls BeforeShowModal. ProceedTasks, called from
 * the window's timer, empties the queue that EnqueueTask fills; every Runner shares that queue.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementExtentions;

namespace GalvoLio.Revit.Extentions.Common.Controls.Modify2.Controllers.ModifyModlessFormControls
{
    /// <summary>
    /// Opens MODIFY2_TEST on the elements of the given categories: every element, or the selected ones, that
    /// FilterElementFunction accepts, each with the data CollectAdditionalInfoForElement adds. The window lists them
    /// when it loads, after BeforeShowModal has set it up, and again on its buttonAdjustView.
    /// </summary>
    public class Runner
    {
        /// <summary>
        /// Static, so one queue serves every Runner and window; every access holds its lock.
        /// </summary>
        private static readonly Queue<Action> _tasks = new Queue<Action>();

        public UIApplication uiApp;
        public bool enableMultipleCategories = true;
        public bool IncludeSharedParametersCreationMenuItem = true;
        public Action<ElementInfoCS> CollectAdditionalInfoForElement;
        public Func<Element, bool> FilterElementFunction;
        /// <summary>
        /// Handlers are attached to the grid only in CreateForm, so a handler added after the
        /// window is created is not attached.
        /// </summary>
        public event DataGridViewCellFormattingEventHandler CellFormatting;
        public Action<MODIFY2_TEST> BeforeShowModal;
        public MODIFY2_TEST modifyFormBimTreeModless;
        private readonly string _title;

        public Runner(UIApplication uiApp, string title)
        {
            this.uiApp = uiApp;
            _title = title;
        }

        public static void EnqueueTask(Action task)
        {
            // The lock lets tasks be queued while ProceedTasks is taking others out.
            lock (_tasks)
                _tasks.Enqueue(task);
        }

        /// <summary>
        /// Runs the queued tasks, in their order.
        /// </summary>
        public static void ProceedTasks()
        {
            while (true)
            {
                Action task;
                lock (_tasks)
                {
                    if (_tasks.Count == 0)
                        return;
                    task = _tasks.Dequeue();
                }
                // The task runs outside the lock, so it can queue further tasks, which run in this
                // same call. If a task throws, the remaining tasks stay queued for the next call.
                task();
            }
        }

        public Result ModifyElementsModal(ElementInfoControlerModify2 controller, string configurationName, HashSet<long> categoryIds, bool onlySelectedElements)
        {
            modifyFormBimTreeModless = CreateForm(controller, configurationName, categoryIds, onlySelectedElements);
            BeforeShowModal?.Invoke(modifyFormBimTreeModless);
            // Blocks until the window closes, and then returns Succeeded however it was closed.
            modifyFormBimTreeModless.ShowDialog();
            return Result.Succeeded;
        }

        public Result ModifyElementsModless(ElementInfoControlerModify2 controller, string configurationName, HashSet<long> categoryIds, bool onlySelectedElements)
        {
            modifyFormBimTreeModless = CreateForm(controller, configurationName, categoryIds, onlySelectedElements);
            // Returns at once while the window stays open.
            modifyFormBimTreeModless.Show();
            return Result.Succeeded;
        }

        private MODIFY2_TEST CreateForm(ElementInfoControlerModify2 controller, string configurationName, HashSet<long> categoryIds, bool onlySelectedElements)
        {
            Document document = uiApp.ActiveUIDocument.Document;
            // With multiple categories off, only the first id the set yields is used.
            List<long> categories = enableMultipleCategories ? categoryIds.ToList() : categoryIds.Take(1).ToList();
            Category category = document.Settings.Categories.get_Item((BuiltInCategory)categories.FirstOrDefault());
            // Loaded once here; a refresh reuses the same choice.
            controller.LoadSelectedParameters(category?.Name, configurationName);

            var form = new MODIFY2_TEST { Text = _title };
            form.elementBrowser.uiApp = uiApp;
            if (CellFormatting != null)
                form.elementBrowser.bidBrowser.dataGridView.CellFormatting += CellFormatting;
            // Each call collects the elements again, so a refresh picks up added or deleted
            // elements and, with onlySelectedElements, the selection as it is at that moment.
            form.LoadData = () => form.elementBrowser.FillData(CollectElements(document, categories, onlySelectedElements), controller);
            return form;
        }

        private List<ElementInfoCS> CollectElements(Document document, List<long> categories, bool onlySelectedElements)
        {
            // Selected ids that resolve to no element are dropped. Otherwise every element in the
            // document that is not an element type is considered.
            IEnumerable<Element> elements = onlySelectedElements
                ? uiApp.ActiveUIDocument.Selection.GetElementIds().Select(document.GetElement).Where(x => x != null)
                : new FilteredElementCollector(document).WhereElementIsNotElementType();
            var elementInfos = new List<ElementInfoCS>();
            foreach (Element element in elements)
            {
                // Elements without a category are skipped; the others are matched by category id
                // value.
                if (element.Category == null || !categories.Contains(element.Category.Id.Value))
                    continue;
                if (FilterElementFunction != null && !FilterElementFunction(element))
                    continue;
                var info = new ElementInfoCS(element);
                // Runs before the element is added, so the additional data is already there when
                // the table is built.
                CollectAdditionalInfoForElement?.Invoke(info);
                elementInfos.Add(info);
            }
            return elementInfos;
        }
    }
}
