/*
 * Resolves assemblies from the current selection by mapping each element to its assembly. Only
 * when that yields none does it fall back to a multi-pick, whose filter accepts only elements that
 * belong to an assembly. Results are de-duplicated by id and can be cut down to one.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions.Utilities;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Assembly
{
    /// <summary>
    /// The assemblies the user means: those of the selected elements, else those of the elements the user picks.
    /// </summary>
    public static class SmartAssemblySelectionManager
    {
        public static List<AssemblyInstance> GetSelectedOrPrompt(UIDocument uiDoc, string prompt, bool includeWarning, bool showMessageIfBadSelection, bool mustBeSingleElement)
        {
            var assemblies = GetAssemblies(SelectionUtils.GetSelectionElements(uiDoc));
            if (assemblies.Count == 0)
            {
                try
                {
                    var picked = uiDoc.Selection.PickObjects(ObjectType.Element, new AssemblySelectionFilter(), prompt);
                    assemblies = GetAssemblies(picked.Select(x => uiDoc.Document.GetElement(x)).ToList());
                }
                catch (Autodesk.Revit.Exceptions.OperationCanceledException)
                {
                    // Cancelling the pick returns an empty list and shows no message.
                    return new List<AssemblyInstance>();
                }
                if (assemblies.Count == 0 && showMessageIfBadSelection)
                {
                    // Shown only after a pick that produced no assembly, never for an empty
                    // selection followed by a successful pick.
                    MessageBoxUtilities.ShowMessage1(Tallenex.Mui.Localization.GetString("messageNoAssemblySelected", "No assembly was selected."), includeWarning ? MessageBoxIcon.Warning : MessageBoxIcon.Information, true, false);
                }
            }
            if (mustBeSingleElement && assemblies.Count > 1)
            {
                // Keeps the first in selection order; for example, elements from two assemblies
                // give two, trimmed to the first.
                assemblies = assemblies.Take(1).ToList();
            }
            return assemblies;
        }

        private static List<AssemblyInstance> GetAssemblies(List<Element> elements)
        {
            // Nulls are dropped before and after mapping. Grouping by Id keeps one entry per
            // assembly, so two studs of the same assembly yield it once.
            return elements.Where(x => x != null).Select(AssemblyUtils.GetAssemblyFromElement).Where(x => x != null)
                .GroupBy(x => x.Id).Select(x => x.First()).ToList();
        }

        private class AssemblySelectionFilter : ISelectionFilter
        {
            public bool AllowElement(Element elem)
            {
                return AssemblyUtils.GetAssemblyFromElement(elem) != null;
            }

            public bool AllowReference(Reference reference, XYZ position)
            {
                // Only whole elements can be picked, not faces or edges.
                return false;
            }
        }
    }
}
