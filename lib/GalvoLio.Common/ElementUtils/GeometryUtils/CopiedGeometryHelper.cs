using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.ElementUtils.GeometryUtils
{
    /// <summary>
    /// The faces of an element's solids as a view sees them, with the transform from their coordinates to the model's:
    /// the solids given directly (the identity), else those of its symbol inside a GeometryInstance, with the
    /// instance's transform.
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
            var options = new Options { ComputeReferences = computeReferences, IncludeNonVisibleObjects = includeNonVisibleObjects };
            if (view != null)
                options.View = view;
            var geometry = element?.get_Geometry(options)?.ToList() ?? new List<GeometryObject>();
            var solids = geometry.OfType<Solid>().Where(x => x.Faces.Any()).ToList();
            var instance = geometry.OfType<GeometryInstance>().FirstOrDefault();
            T = Transform.Identity;
            if (solids.Count == 0 && instance != null)
            {
                T = instance.Transform;
                solids = instance.GetSymbolGeometry().OfType<Solid>().ToList();
            }
            Faces = solids.SelectMany(x => x.Faces).ToList();
        }

        public List<Face> Faces { get; }
        public Transform T { get; }
    }
}
