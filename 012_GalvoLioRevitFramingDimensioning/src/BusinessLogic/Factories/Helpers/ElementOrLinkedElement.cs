using Autodesk.Revit.DB;

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Factories.Helpers
{
    /// <summary>
    /// An element of the model, or of a model linked into it.
    /// </summary>
    public class ElementOrLinkedElement
    {
        public Element Element { get; set; }
    }
}
