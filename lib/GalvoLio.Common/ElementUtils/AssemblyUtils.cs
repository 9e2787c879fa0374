using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.ElementUtils
{
    public static class AssemblyUtils
    {
        /// <summary>
        /// The assembly the element is a member of, or the element itself when it is an assembly; else null.
        /// </summary>
        public static AssemblyInstance GetAssemblyFromElement(Element element)
        {
            return element as AssemblyInstance ?? element.Document.GetElement(element.AssemblyInstanceId) as AssemblyInstance;
        }

        /// <summary>
        /// The sheets made for the assembly.
        /// </summary>
        public static List<ViewSheet> GetAssemblySheets(AssemblyInstance assemblyInstance)
        {
            return new FilteredElementCollector(assemblyInstance.Document).OfClass(typeof(ViewSheet)).Cast<ViewSheet>()
                .Where(x => x.AssociatedAssemblyInstanceId == assemblyInstance.Id).ToList();
        }
    }
}
