using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.CLT.Commands;

/// <summary>
/// Deletes the frames of the selected hosts (walls, floors, ceilings, roofs), or of the hosts of the selected frame
/// members: the framing members the hosts hold.
/// </summary>
public static class cDeleteFrame
{
    public static Result Start(UIApplication uiApp, Action calledFromCLT, bool checkForLicence = true)
    {
        return Core.Core.StartTool(uiApp, "Delete Frame", calledFromCLT, checkForLicence, DeleteFrame);
    }

    private static Result DeleteFrame(Document doc, ICollection<ElementId> selection)
    {
        var selected = selection.Select(doc.GetElement).Where(x => x != null).ToList();
        var hostIds = selected.OfType<FamilyInstance>().Where(x => x.Host != null).Select(x => x.Host.Id)
            .Concat(selected.Select(x => x.Id)).ToList();
        var members = new FilteredElementCollector(doc).OfCategory(BuiltInCategory.OST_StructuralFraming).OfClass(typeof(FamilyInstance))
            .Cast<FamilyInstance>().Where(x => x.Host != null && hostIds.Contains(x.Host.Id)).Select(x => x.Id).ToList();
        if (members.Count == 0)
        {
            TaskDialog.Show("Delete Frame", "The selection holds no framed host.");
            return Result.Cancelled;
        }
        doc.Delete(members);
        return Result.Succeeded;
    }
}
