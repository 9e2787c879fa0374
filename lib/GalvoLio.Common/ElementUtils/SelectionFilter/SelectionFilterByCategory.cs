using System.Collections.Generic;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI.Selection;

namespace GalvoLio.ElementUtils.SelectionFilter
{
    /// <summary>
    /// Lets the user pick only elements of the categories, or, with exclude, only elements of other
    /// categories.
    /// </summary>
    public class SelectionFilterByCategory : ISelectionFilter
    {
        private readonly List<long> _categoryIds;
        private readonly bool _exclude;

        public SelectionFilterByCategory(List<long> categoryIds, bool exclude)
        {
            _categoryIds = categoryIds;
            _exclude = exclude;
        }

        public bool AllowElement(Element element)
        {
            return element.Category != null && _categoryIds.Contains(element.Category.Id.Value) != _exclude;
        }

        public bool AllowReference(Reference reference, XYZ position)
        {
            return false;
        }
    }
}
