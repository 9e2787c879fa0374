using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.ElementUtils
{
    public static class CollectorUtils
    {
        public static Element GetElement(Document document, ElementId id)
        {
            return document.GetElement(id);
        }

        public static Element GetElement(Document document, long id)
        {
            return document.GetElement(new ElementId(id));
        }

        public static IList<Element> GetElementsOfClass(Document document, Type type)
        {
            return new FilteredElementCollector(document).OfClass(type).ToElements();
        }

        /// <summary>
        /// The views, schedules and sheets made for the assembly.
        /// </summary>
        public static List<View> GetAllAssemblyViews(AssemblyInstance assemblyInstance)
        {
            return new FilteredElementCollector(assemblyInstance.Document).OfClass(typeof(View)).Cast<View>()
                .Where(x => x.AssociatedAssemblyInstanceId == assemblyInstance.Id).ToList();
        }

        /// <summary>
        /// A 3D view of the model (not of an assembly); null when there is none.
        /// </summary>
        public static View3D GetView3D(Document document)
        {
            return new FilteredElementCollector(document).OfClass(typeof(View3D)).Cast<View3D>()
                .FirstOrDefault(x => !x.IsTemplate && x.AssociatedAssemblyInstanceId == ElementId.InvalidElementId);
        }

        /// <summary>
        /// The materials of the element's faces.
        /// </summary>
        public static List<Material> GetMaterials(Element element)
        {
            var solid = element.get_Geometry(new Options())?.OfType<Solid>().FirstOrDefault();
            if (solid == null)
                return new List<Material>();
            return solid.Faces.Select(x => element.Document.GetElement(x.MaterialElementId)).OfType<Material>().GroupBy(x => x.Id).Select(x => x.First()).ToList();
        }

        /// <summary>
        /// True when the document holds an element (not a type) of the category.
        /// </summary>
        public static bool CheckElementsOfCategory(Document document, BuiltInCategory category)
        {
            return new FilteredElementCollector(document).OfCategory(category).WhereElementIsNotElementType().Any();
        }
    }
}
