using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.ElementUtils.GeometryUtils
{
    /// <summary>
    /// The faces of an element's solid as a view sees them, with the transform from their coordinates to the model's
    /// (the stand-in's geometry is in the model's coordinates: the identity).
    /// </summary>
    public class CopiedGeometryHelper
    {
        /// <summary>
        /// Take the geometry as the view shows it (the view is made active to read it).
        /// </summary>
        public static bool SM_USE_VIEW_Geometry = false;

        public CopiedGeometryHelper(Element element, View view) : this(element, view, true, true)
        {
        }

        public CopiedGeometryHelper(Element element, View view, bool computeReferences, bool includeNonVisibleObjects)
        {
            var solids = element?.get_Geometry(new Options { ComputeReferences = computeReferences })?.OfType<Solid>() ?? Enumerable.Empty<Solid>();
            Faces = solids.SelectMany(x => x.Faces).ToList();
            T = Transform.Identity;
        }

        public List<Face> Faces { get; }
        public Transform T { get; }
    }
}
