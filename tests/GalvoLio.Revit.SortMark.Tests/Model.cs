/*
 * Shared helpers of the SortMark tests. They open the sample model SortMark.xml, found next to the
 * test assembly, read parameter values by element id, select elements, and run changes in a
 * transaction. They also save and reopen the active document and make empty temp folders.
 */
using System;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.SortMark.Tests
{
    /// <summary>
    /// The sample model of the sort-mark tools, opened in the Revit stand-in.
    /// </summary>
    internal static class Model
    {
        public static UIApplication Open()
        {
            // Each call builds its own application and document, so tests share no model state.
            var uiApp = new UIApplication(new Autodesk.Revit.ApplicationServices.Application());
            uiApp.OpenAndActivateDocument(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SortMark.xml"));
            return uiApp;
        }

        /// <summary>
        /// Both readers look the parameter up by name on the element with that id.
        /// </summary>
        public static string Text(Document document, int id, string parameter) =>
            document.GetElement(new ElementId(id)).LookupParameter(parameter).AsString();

        public static double Number(Document document, int id, string parameter) =>
            document.GetElement(new ElementId(id)).LookupParameter(parameter).AsDouble();

        /// <summary>
        /// The model as saved and read back.
        /// </summary>
        public static Document Saved(UIApplication uiApp)
        {
            // The copy is written to a new temp file and opened as a separate document, so only
            // what the save keeps can be read from it.
            var path = Path.GetTempFileName();
            uiApp.ActiveUIDocument.Document.SaveAs(path);
            return uiApp.Application.OpenDocumentFile(path);
        }

        public static string TempFolder()
        {
            // A random name gives each call a new, empty folder.
            var folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
            Directory.CreateDirectory(folder);
            return folder;
        }

        public static void Select(UIApplication uiApp, params int[] ids) =>
            uiApp.ActiveUIDocument.Selection.SetElementIds(ids.Select(id => new ElementId(id)).ToList());

        /// <summary>
        /// Runs the change in a transaction, as a command's Core does.
        /// </summary>
        public static void Change(Document document, Action change)
        {
            // If the change throws, Commit is skipped and the using block disposes of the
            // transaction.
            using (var transaction = new Transaction(document, "Test"))
            {
                transaction.Start();
                change();
                transaction.Commit();
            }
        }
    }
}
