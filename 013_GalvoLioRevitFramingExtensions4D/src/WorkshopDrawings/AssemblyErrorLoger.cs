using System.Collections.Generic;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingExtensions4D.Forms.AssemblyErrorReport;

namespace GalvoLio.WorkshopDrawings.Assembly.Log
{
    /// <summary>
    /// The entries of the assembly report: what went wrong, on which element.
    /// </summary>
    public static class AssemblyErrorLoger
    {
        public static List<(ReportItemType Type, ElementId ElementId, string Message)> Items { get; } = new List<(ReportItemType, ElementId, string)>();

        public static void Log(ReportItemType type, Element element, string message)
        {
            Items.Add((type, element?.Id, message));
        }
    }
}
