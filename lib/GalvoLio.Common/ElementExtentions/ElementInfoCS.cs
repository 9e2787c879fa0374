using Autodesk.Revit.DB;

namespace GalvoLio.ElementExtentions
{
    /// <summary>
    /// An element as the element browser lists it: one row, with the data a caller adds to it.
    /// </summary>
    public class ElementInfoCS
    {
        public ElementInfoCS(Element element)
        {
            Element = element;
        }

        public Element Element { get; }

        /// <summary>
        /// What the browser's caller collects for the element (its state, its configuration).
        /// </summary>
        public object AdditionalData { get; set; }

        /// <summary>
        /// The row's cells can't be edited.
        /// </summary>
        public bool ReadOnly { get; set; }

        public string Mark => Element.get_Parameter(BuiltInParameter.ALL_MODEL_MARK)?.AsString();

        public static Element GetHostElement(FamilyInstance instance)
        {
            return instance.Host;
        }
    }
}
