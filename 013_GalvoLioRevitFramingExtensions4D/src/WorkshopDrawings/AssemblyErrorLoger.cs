using System.Collections.Generic;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingExtensions4D.Forms.AssemblyErrorReport;

namespace GalvoLio.WorkshopDrawings.Assembly.Log
{
    /// <summary>
    /// The entries of the assembly report: what went wrong, on which element, with which shop-drawing configuration.
    /// </summary>
    public static class AssemblyErrorLoger
    {
        public static List<(ReportItemType Type, ElementId ElementId, string Message)> Items { get; } = new List<(ReportItemType, ElementId, string)>();

        /// <summary>
        /// The assembly (and its main element) the entries without an element of their own are about.
        /// </summary>
        public static Element CurrentElement { get; private set; }

        public static string CurrentSDCName { get; private set; } = "";

        public static void InitCurrent(AssemblyInstance assembly, Element mainElement = null)
        {
            CurrentElement = mainElement ?? assembly;
        }

        public static void InitCurrentSDCName(string configurationName)
        {
            CurrentSDCName = configurationName ?? "";
        }

        public static void Log(ReportItemType type, Element element, string message)
        {
            Items.Add((type, element?.Id, message));
        }

        public static void Log(ReportItemType type, object details = null)
        {
            Items.Add((type, CurrentElement?.Id, "SDC: " + CurrentSDCName + (details == null ? "" : "; " + details)));
        }
    }
}
