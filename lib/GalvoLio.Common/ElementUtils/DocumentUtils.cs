using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.ElementUtils
{
    public static class DocumentUtils
    {
        public static void DeleteElement(Element element)
        {
            if (element != null && element.IsValidObject)
                element.Document.Delete(element.Id);
        }

        public static void DeleteElements(List<Element> elements, Document document)
        {
            var ids = elements.Where(x => x != null && x.IsValidObject).Select(x => x.Id).ToList();
            if (ids.Count > 0)
                document.Delete(ids);
        }
    }

    public static class GeneralUtils
    {
        public static List<ElementId> GetIds(List<Element> elements)
        {
            return elements.Select(x => x.Id).ToList();
        }
    }

    public static class HostUtils
    {
        /// <summary>
        /// The element or level the family instance is hosted by; null when it has none.
        /// </summary>
        public static Element GetHost(FamilyInstance instance)
        {
            return instance.Host;
        }

        /// <summary>
        /// The element of the face the instance is placed on; null for an instance not placed on a face.
        /// </summary>
        public static Element GetHostFromHostFace(FamilyInstance instance)
        {
            return instance.HostFace == null ? null : instance.Document.GetElement(instance.HostFace.ElementId);
        }
    }

    public static class SubComponentsUtils
    {
        /// <summary>
        /// The innermost nested family instances of the elements; an element without nested ones stands for itself.
        /// </summary>
        public static List<Element> GetAllLowestLevelSubcomonents(List<Element> elements)
        {
            var result = new List<Element>();
            foreach (var element in elements)
            {
                var subComponents = (element as FamilyInstance)?.GetSubComponentIds().Select(element.Document.GetElement).ToList();
                if (subComponents == null || subComponents.Count == 0)
                    result.Add(element);
                else
                    result.AddRange(GetAllLowestLevelSubcomonents(subComponents));
            }
            return result;
        }
    }
}
