/*
 * Undoes the divisions of the selected hosts' parts by deleting the elements that made them,
 * inside the transaction Core.StartTool opens and keeps only when this returns Succeeded.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.CLT.Commands;

/// <summary>
/// Gives the selected hosts back their undivided parts: the divisions of their parts are undone.
/// </summary>
public static class cResetParts
{
    public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true)
    {
        return Core.Core.StartTool(uiApp, "Reset Parts", calledFromCLT, checkForLicence, ResetParts);
    }

    private static Result ResetParts(Document doc, ICollection<ElementId> selection)
    {
        // Each selected id gives its associated parts, and each part gives the element that made
        // it; parts without a maker are dropped.
        var makers = selection.SelectMany(x => PartUtils.GetAssociatedParts(doc, x, true, false))
            .Select(x => PartUtils.GetAssociatedPartMaker(doc, x)).Where(x => x != null).Select(x => x.Id).ToList();
        // Returning Cancelled makes StartTool roll back the unused transaction.
        if (makers.Count == 0)
        {
            TaskDialog.Show("Reset Parts", "The selected hosts have no divided parts.");
            return Result.Cancelled;
        }
        doc.Delete(makers);
        return Result.Succeeded;
    }
}
