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
        /// True when the document holds an element (not a type) of the category.
        /// </summary>
        public static bool CheckElementsOfCategory(Document document, BuiltInCategory category)
        {
            return new FilteredElementCollector(document).OfCategory(category).WhereElementIsNotElementType().Any();
        }
    }
}
