// Stand-in for the Revit API: geometry joins between elements. Each of the two elements keeps the join, in the model
// file as <join with="51"/>.
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public static partial class JoinGeometryUtils
    {
        public static void JoinGeometry(Document document, Element firstElement, Element secondElement)
        {
            document.CheckModifiable();
            // This stub joins any two distinct elements whatever their kind or geometry, whereas
            // Revit throws for elements that cannot be joined.
            if (firstElement.Id == secondElement.Id || AreElementsJoined(document, firstElement, secondElement))
                throw new Exceptions.ArgumentException("The elements are already joined or are the same element.");
            firstElement._joined.Add(secondElement.Id);
            secondElement._joined.Add(firstElement.Id);
        }

        public static bool AreElementsJoined(Document document, Element firstElement, Element secondElement) =>
            firstElement._joined.Contains(secondElement.Id);

        public static ICollection<ElementId> GetJoinedElements(Document document, Element element) =>
            element._joined.Where(id => document.GetElement(id) != null).ToList();
    }

    public partial class Element
    {
        internal readonly List<ElementId> _joined = new List<ElementId>();

        internal void ReadJoins(XElement xml) =>
            _joined.AddRange(xml.Elements("join").Select(j => new ElementId(long.Parse((string)j.Attribute("with")))));

        internal void WriteJoins(XElement xml)
        {
            foreach (var id in _joined)
                xml.Add(new XElement("join", new XAttribute("with", id.Value)));
        }
    }
}
