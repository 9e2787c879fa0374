/*
 * Wraps Revit UI and document calls used by commands: regenerating and refreshing, reading,
 * clearing and prompting for the selection, placing views on sheets, showing elements and moving
 * them. Most helpers work on the document, UI document or application they are given.
 * ShowAndSelectElements instead takes the active UI document of CommonUiApplication.Application.
 */
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;

namespace GalvoLio.ElementUtils
{
    public static class DocumentRefreshUtils
    {
        public static void RegenerateDocument(Document document)
        {
            document.Regenerate();
        }

        public static void RegenerateWithRefreshActiveView(Document document)
        {
            // Regeneration runs before the refresh so the redrawn view shows the updated model.
            document.Regenerate();
            new UIDocument(document).RefreshActiveView();
        }
    }

    public static class SelectionUtils
    {
        public static void ClearSelection(UIDocument uiDocument)
        {
            uiDocument.Selection.SetElementIds(new List<ElementId>());
        }

        public static List<Element> GetSelectionElements(UIDocument uiDocument)
        {
            // Ids for which the document returns no element are dropped.
            return uiDocument.Selection.GetElementIds().Select(id => uiDocument.Document.GetElement(id)).Where(e => e != null).ToList();
        }

        public static List<Element> GetElementsFromSelection(UIDocument uiDocument, ISelectionFilter filter)
        {
            return GetSelectionElements(uiDocument).Where(filter.AllowElement).ToList();
        }

        /// <summary>
        /// True when the selected elements are of more than one category.
        /// </summary>
        public static bool IsMultipleCategoriesSelected(UIApplication uiApp)
        {
            // An element without a category adds a null key, so one wall plus one uncategorized
            // element counts 2 and returns true.
            return GetSelectionElements(uiApp.ActiveUIDocument).Select(e => e.Category?.Id).Distinct().Count() > 1;
        }

        /// <summary>
        /// The element the user picks; null when the pick is cancelled.
        /// </summary>
        public static Element PromptUserToSelectInModel(UIApplication uiApp, ObjectType objectType, ISelectionFilter filter, string statusPrompt)
        {
            try
            {
                // PickObject throws OperationCanceledException when the user cancels; that is
                // turned into null, while other exceptions pass on.
                Reference reference = uiApp.ActiveUIDocument.Selection.PickObject(objectType, filter, statusPrompt);
                return uiApp.ActiveUIDocument.Document.GetElement(reference);
            }
            catch (Autodesk.Revit.Exceptions.OperationCanceledException)
            {
                return null;
            }
        }
    }

    public static class ViewUtils
    {
        /// <summary>
        /// Places the view on the sheet, centred at the point: a schedule as a schedule instance, any other view in a viewport.
        /// </summary>
        public static void AddView(ViewSheet sheet, View view, UV location)
        {
            // The UV becomes a sheet point at Z 0; schedules are placed with ScheduleSheetInstance
            // rather than Viewport.
            var point = new XYZ(location.U, location.V, 0);
            if (view is ViewSchedule)
                ScheduleSheetInstance.Create(sheet.Document, sheet.Id, view.Id, point);
            else
                Viewport.Create(sheet.Document, sheet.Id, view.Id, point);
        }

        /// <summary>
        /// Selects the element in the running command's model and shows it.
        /// </summary>
        public static void ShowAndSelectElement(Element element)
        {
            ShowAndSelectElements(new List<Element> { element });
        }

        public static void ShowAndSelectElements(List<Element> elements)
        {
            // Uses whatever document is active in that application, which is not checked against
            // the elements' own document.
            UIDocument uiDocument = GalvoLio.Revit.Extentions.Utilities.CommonUiApplication.Application.ActiveUIDocument;
            uiDocument.Selection.SetElementIds(elements.Select(x => x.Id).ToList());
            // ShowElements is called once per element; an empty list only clears the selection.
            foreach (Element element in elements)
                uiDocument.ShowElements(element.Id);
        }

        /// <summary>
        /// The views in the viewports of the sheet.
        /// </summary>
        public static IEnumerable<View> GetViewsOnSheet(ViewSheet sheet)
        {
            // Ids of placed views that do not resolve to a View are dropped, and the sequence is
            // evaluated lazily on each enumeration.
            return sheet.GetAllPlacedViews().Select(id => sheet.Document.GetElement(id)).OfType<View>();
        }
    }

    public static class BoundingBoxUtils
    {
        public static Outline GetBoxOutline(Viewport viewport)
        {
            return viewport.GetBoxOutline();
        }
    }

    public static class TransformationUtils
    {
        public static void Move(Document document, Element element, XYZ direction)
        {
            ElementTransformUtils.MoveElement(document, element.Id, direction);
        }
    }
}
