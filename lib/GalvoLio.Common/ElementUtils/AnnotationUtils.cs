using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Autodesk.Revit.DB;

namespace GalvoLio.ElementUtils
{
    public static class TextNoteUtils
    {
        /// <summary>
        /// A note of the type in the view at the point, aligned and turned as given.
        /// </summary>
        public static TextNote NewTextNote(Document document, View view, XYZ point, TextAlignFlags alignment, string text, TextNoteType type, double rotation)
        {
            var options = new TextNoteOptions(type.Id)
            {
                HorizontalAlignment = alignment == TextAlignFlags.TEF_ALIGN_RIGHT ? HorizontalTextAlignment.Right : alignment == TextAlignFlags.TEF_ALIGN_CENTER ? HorizontalTextAlignment.Center : HorizontalTextAlignment.Left,
                Rotation = rotation
            };
            return TextNote.Create(document, view.Id, point, text, options);
        }

        /// <summary>
        /// The size of the text in the font, in pixels.
        /// </summary>
        public static SizeF GetTextWidth(Font font, string text)
        {
            using (var bitmap = new Bitmap(1, 1))
            using (var graphics = Graphics.FromImage(bitmap))
                return graphics.MeasureString(text ?? "", font);
        }

        /// <summary>
        /// The type's font: its Text Font parameter (Arial when it has none) at its Text Size in points.
        /// </summary>
        public static Font GetFont(this TextNoteType type)
        {
            var name = type.LookupParameter("Text Font")?.AsString();
            var size = type.LookupParameter(TextNoteType.TextSizeParameter)?.AsDouble() ?? 3 / 304.8;
            return new Font(string.IsNullOrEmpty(name) ? "Arial" : name, (float)(size * 12 * 72));
        }
    }

    public static class ElementInfoUtils
    {
        public static Material GetFaceMaterial(Document document, Face face)
        {
            return document.GetElement(face.MaterialElementId) as Material;
        }
    }

    public static class CurveArrayUtils
    {
        /// <summary>
        /// The loop with the longest edges in all.
        /// </summary>
        public static EdgeArray GetLongestEdgeLoop(EdgeArrayArray loops)
        {
            return loops.Cast<EdgeArray>().OrderByDescending(x => x.Cast<Edge>().Sum(e => e.AsCurve().Length)).FirstOrDefault();
        }
    }

    public static class GeometryExtensions
    {
        /// <summary>
        /// The edges of the element's solid as curves, when the element passes the filter; none otherwise.
        /// </summary>
        public static List<Curve> GetEdgesAsCurves(this Element element, View view, Func<Element, bool> filter)
        {
            if (filter != null && !filter(element))
                return new List<Curve>();
            var solid = element.get_Geometry(new Options())?.OfType<Solid>().FirstOrDefault();
            if (solid == null)
                return new List<Curve>();
            return solid.Faces.SelectMany(f => f.EdgeLoops.Cast<EdgeArray>().SelectMany(l => l.Cast<Edge>())).Distinct().Select(e => e.AsCurve()).ToList();
        }
    }
}

namespace GalvoLio.Revit.Extentions.Utilities
{
    public static class DimensionUtilities
    {
        /// <summary>
        /// True when the dimension is one of the view's own and it is not hidden there.
        /// </summary>
        public static bool IsDimensionVisibleInView(View view, Dimension dimension)
        {
            return dimension.OwnerViewId == view.Id && !dimension.IsHidden(view);
        }

        /// <summary>
        /// True when the dimension's outermost points are nearer the first plane than the second.
        /// </summary>
        public static bool IsMostExtremeDimensionPointsCloserToFirstPlane(this Dimension dimension, Plane first, Plane second, bool useOrigin)
        {
            var line = (Line)dimension.Curve;
            var points = useOrigin || !line.IsBound ? new List<XYZ> { line.Origin } : new List<XYZ> { line.GetEndPoint(0), line.GetEndPoint(1) };
            double Distance(Plane plane) => points.Min(p => Math.Abs((p - plane.Origin).DotProduct(plane.Normal)));
            return Distance(first) < Distance(second);
        }
    }
}
