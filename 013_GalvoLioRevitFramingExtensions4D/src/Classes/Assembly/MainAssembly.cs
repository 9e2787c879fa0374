using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.MainAssembly
{
    /// <summary>
    /// The assemblies of one assembly type: the main one, whose views and sheet the type's drawings are, and its copies.
    /// </summary>
    public class MainAssemblyAndCopies
    {
        public MainAssemblyAndCopies(AssemblyInstance assembly, Func<List<AssemblyInstance>, AssemblyInstance> getMainAssembly)
        {
            AllAssembliesOfMainType = new FilteredElementCollector(assembly.Document).OfClass(typeof(AssemblyInstance)).Cast<AssemblyInstance>()
                .Where(x => x.GetTypeId() == assembly.GetTypeId()).ToList();
            MainAssemblie = getMainAssembly(AllAssembliesOfMainType);
        }

        public AssemblyInstance MainAssemblie { get; }

        public List<AssemblyInstance> AllAssembliesOfMainType { get; }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Manager
{
    public static class FramingAssemblyManagerUtils
    {
        /// <summary>
        /// The assembly that owns views; null when none does.
        /// </summary>
        public static AssemblyInstance GetMainAssemblieByOwningViews(List<AssemblyInstance> assemblies)
        {
            if (assemblies.Count == 0)
                return null;
            var owners = new FilteredElementCollector(assemblies[0].Document).OfClass(typeof(View)).Cast<View>()
                .Select(x => x.AssociatedAssemblyInstanceId).ToList();
            return assemblies.FirstOrDefault(x => owners.Contains(x.Id));
        }
    }

    public static class ZoomToSheet
    {
        /// <summary>
        /// Zooms the sheet's window to the whole sheet.
        /// </summary>
        public static void ZoomViewToSheet(ViewSheet sheet, UIView uiView)
        {
            var outline = sheet.Outline;
            uiView?.ZoomAndCenterRectangle(new XYZ(outline.Min.U, outline.Min.V, 0), new XYZ(outline.Max.U, outline.Max.V, 0));
        }
    }
}
