/*
 * Lays out and annotates an assembly's views. FramingHost gives a host's straight plan line, which
 * GridAnnotationPlacer crosses with the model's grids to draw a line and a name in front and back
 * elevations. It keeps what it drew so that UpdateGridAnnotationLength, called later on the same
 * instance, can restretch them after crops change. SpotElevationManager adds spot elevations to
 * front elevations. ViewExtents measures the members in crop coordinates for the crop shrinking
 * and widening classes, sections A and B are moved to the middle of the assembly, and the
 * free-view manager deletes and remakes the free views and hands them to a dimensioning delegate.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils;
using GalvoLio.Revit.FramingExtensions4D.Classes.Framing.FramingServices;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Framing.FramingServices
{
    /// <summary>
    /// The element a framing is made for: a wall, floor or roof, or a framing member.
    /// </summary>
    public class FramingHost
    {
        public FramingHost(Element host)
        {
            Host = host;
        }

        public Element Host { get; }

        /// <summary>
        /// The host's line in plan: a wall's or member's location line; null for a host without one.
        /// </summary>
        public Line GetLine()
        {
            // A null host, a point-located element or a curved location line all give null.
            return (Host?.Location as LocationCurve)?.Curve as Line;
        }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Views.Annotations
{
    /// <summary>
    /// Shows in the front and back elevations where the model's grids cross the host: a line across the view at each
    /// crossing, with the grid's name at its top.
    /// </summary>
    public class GridAnnotationPlacer
    {
        /// <summary>
        /// Each drawn line with its view and name note, the note being null when the document has
        /// no text note type; the update method works only from this list.
        /// </summary>
        private readonly List<(View View, DetailCurve Line, TextNote Name)> _placed = new List<(View, DetailCurve, TextNote)>();

        public void PlaceGridAnnotations<T>(FramingHost host, List<T> views, AssemblyViewConfig config) where T : View
        {
            var hostLine = host.GetLine();
            if (hostLine == null || !hostLine.IsBound)
                return;
            var doc = host.Host.Document;
            // With no text note type in the document the lines are still drawn, only without
            // names.
            var noteType = new FilteredElementCollector(doc).OfClass(typeof(TextNoteType)).FirstOrDefault();
            var grids = new FilteredElementCollector(doc).OfClass(typeof(Grid)).Cast<Grid>().ToList();
            foreach (var view in views.OfType<ViewSection>().Where(x => AssemblyViewConfigItem.GetViewType(x) == RevitAssemblyViewType.ElevationFront
                || AssemblyViewConfigItem.GetViewType(x) == RevitAssemblyViewType.ElevationBack))
            {
                foreach (var grid in grids)
                {
                    // Grids that are not straight lines are skipped.
                    if (!(grid.Curve is Line gridLine))
                        continue;
                    // Both lines are flattened to z = 0 so that a grid and a host at different
                    // heights still cross in plan.
                    XYZ crossing = GalvoLio.Geometry.IntersectionUtils.GetCurvesIntersectionPoint(Flat(hostLine), Flat(gridLine));
                    // A crossing on the host's line extended beyond its ends is dropped.
                    if (crossing == null || !OnSegment(Flat(hostLine), crossing))
                        continue;
                    var (bottom, top) = Span(view, crossing);
                    var line = doc.Create.NewDetailCurve(view, Line.CreateBound(bottom, top));
                    var name = noteType == null ? null : TextNote.Create(doc, view.Id, top, grid.Name, noteType.Id);
                    _placed.Add((view, line, name));
                }
            }
        }

        /// <summary>
        /// Stretches the grid lines across their views' crop boxes again (after the crops changed).
        /// </summary>
        public void UpdateGridAnnotationLength(Document doc)
        {
            // Lines deleted since they were placed are skipped, but their entries stay in the
            // list.
            foreach (var (view, line, name) in _placed.Where(x => x.Line.IsValidObject))
            {
                // The line's start already sits at the grid's horizontal position in the view, so
                // only its length follows the new crop.
                var (bottom, top) = Span(view, line.GeometryCurve.GetEndPoint(0));
                ((LocationCurve)line.Location).Curve = Line.CreateBound(bottom, top);
                if (name != null && name.IsValidObject)
                    ((LocationPoint)name.Location).Point = top;
            }
        }

        /// <summary>
        /// A line whose two ends share X and Y cannot be flattened, since CreateBound rejects a
        /// zero-length line.
        /// </summary>
        private static Line Flat(Line line)
        {
            XYZ a = line.GetEndPoint(0), b = line.GetEndPoint(1);
            return Line.CreateBound(new XYZ(a.X, a.Y, 0), new XYZ(b.X, b.Y, 0));
        }

        private static bool OnSegment(Line line, XYZ point)
        {
            // t is the distance from the start along the line: for a line from (0,0) to (10,0),
            // the point (4,3) gives t = 4 and is kept, while (-2,0) gives t = -2 and is dropped.
            double t = (point - line.GetEndPoint(0)).DotProduct(line.Direction);
            return t >= -1e-9 && t <= line.Length + 1e-9;
        }

        /// <summary>
        /// The bottom and top of the view's crop box above the point.
        /// </summary>
        private static (XYZ, XYZ) Span(View view, XYZ point)
        {
            var crop = view.CropBox;
            // In crop coordinates X runs across the view and Y up it. A point at local X = 3 in a
            // crop with Min.Y = -2 and Max.Y = 5 yields (3,-2,0) and (3,5,0), which are mapped
            // back to model space.
            var local = crop.Transform.Inverse.OfPoint(point);
            return (crop.Transform.OfPoint(new XYZ(local.X, crop.Min.Y, 0)), crop.Transform.OfPoint(new XYZ(local.X, crop.Max.Y, 0)));
        }
    }

    /// <summary>
    /// Spot elevations of the main element's bottom and top faces, in the front elevations, where they have none.
    /// </summary>
    public class SpotElevationManager
    {
        private readonly List<View> _views;
        private readonly Element _mainElement;

        public SpotElevationManager(List<View> views, Element mainElement)
        {
            _views = views;
            _mainElement = mainElement;
        }

        public void Place()
        {
            // ComputeReferences gives the faces references that spot elevations can attach to;
            // only solids at the top level of the geometry are read.
            var faces = _mainElement.get_Geometry(new Options { ComputeReferences = true })?.OfType<Solid>().SelectMany(x => x.Faces).OfType<PlanarFace>().ToList();
            if (faces == null || faces.Count == 0)
                return;
            // Bottom is the lowest face pointing straight down and top is the highest face
            // pointing straight up; either is null when no such face exists.
            var bottom = faces.Where(x => x.FaceNormal.IsAlmostEqualTo(XYZ.BasisZ.Negate())).OrderBy(x => x.Origin.Z).FirstOrDefault();
            var top = faces.Where(x => x.FaceNormal.IsAlmostEqualTo(XYZ.BasisZ)).OrderByDescending(x => x.Origin.Z).FirstOrDefault();
            var doc = _mainElement.Document;
            foreach (var view in _views.OfType<ViewSection>().Where(x => AssemblyViewConfigItem.GetViewType(x) == RevitAssemblyViewType.ElevationFront))
            {
                // A face the view has a spot elevation of already (its dimensions were kept by a partial update) gets no second one.
                var placed = new FilteredElementCollector(doc).OfClass(typeof(SpotDimension)).Cast<SpotDimension>().Where(x => x.OwnerViewId == view.Id)
                    .SelectMany(x => x.References.Cast<Reference>()).Select(x => x.ConvertToStableRepresentation(doc)).ToList();
                // References are compared by their stable strings, because reference objects from
                // separate geometry reads are different objects.
                foreach (var face in new[] { bottom, top }.Where(x => x != null && !placed.Contains(x.Reference.ConvertToStableRepresentation(doc))))
                {
                    XYZ point = GalvoLio.Geometry.FaceUtils.GetFaceCenter(face);
                    // The leader runs half the crop's width along the view's right direction; a
                    // crop from X = -4 to 6 gives 5 feet.
                    double outward = (view.CropBox.Max.X - view.CropBox.Min.X) / 2;
                    XYZ end = point + view.RightDirection * outward;
                    // The bend and end are the same point, so the leader is one straight segment
                    // from the face centre.
                    _mainElement.Document.Create.NewSpotElevation(view, face.Reference, point, end, end, point, true);
                }
            }
        }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement.ViewerManagement
{
    /// <summary>
    /// The part of a section view its assembly's members take, in the view's own coordinates.
    /// </summary>
    internal static class ViewExtents
    {
        /// <summary>
        /// All eight corners are transformed because, in a view turned against the model axes, any
        /// corner of a model-aligned box can be the extreme one.
        /// </summary>
        public static (double MinX, double MinY, double MaxX, double MaxY)? Of(View view, IEnumerable<Element> elements)
        {
            var inverse = view.CropBox.Transform.Inverse;
            var points = elements.Select(x => x.get_BoundingBox(null)).Where(x => x != null)
                .SelectMany(b => new[] { b.Min, b.Max, new XYZ(b.Min.X, b.Max.Y, b.Min.Z), new XYZ(b.Max.X, b.Min.Y, b.Max.Z),
                    new XYZ(b.Min.X, b.Min.Y, b.Max.Z), new XYZ(b.Max.X, b.Max.Y, b.Min.Z), new XYZ(b.Min.X, b.Max.Y, b.Max.Z), new XYZ(b.Max.X, b.Min.Y, b.Min.Z) })
                .Select(inverse.OfPoint).ToList();
            // With no bounding boxes at all, null is returned instead of taking Min and Max of an
            // empty list, which would throw.
            if (points.Count == 0)
                return null;
            return (points.Min(p => p.X), points.Min(p => p.Y), points.Max(p => p.X), points.Max(p => p.Y));
        }

        /// <summary>
        /// Only X and Y change and the crop's depth in Z is kept; assigning CropBox back is what
        /// applies the change to the view.
        /// </summary>
        public static void SetCrop(View view, double minX, double minY, double maxX, double maxY)
        {
            var crop = view.CropBox;
            crop.Min = new XYZ(minX, minY, crop.Min.Z);
            crop.Max = new XYZ(maxX, maxY, crop.Max.Z);
            view.CropBox = crop;
        }
    }

    /// <summary>
    /// Crops each section view of the assembly half way between the members and the first dimension line beyond them
    /// on each side (a side without one keeps a margin of half a paper inch).
    /// </summary>
    public class ShirnkViewers
    {
        private readonly AssemblyInstance _assembly;

        public ShirnkViewers(AssemblyInstance assembly)
        {
            _assembly = assembly;
        }

        public void ShrinkExtendViewersToMiddleBetweenAssemblieAndFirstDimension(Document doc, List<View> views, AssemblyViewConfig config)
        {
            var members = AssemblyUtils.GetMembers(_assembly);
            foreach (var view in views.OfType<ViewSection>().Where(x => x.IsValidObject))
            {
                var extents = ViewExtents.Of(view, members);
                if (extents == null)
                    continue;
                var (minX, minY, maxX, maxY) = extents.Value;
                var inverse = view.CropBox.Transform.Inverse;
                // Origins of the straight dimensions this view owns, in crop coordinates.
                var lines = new FilteredElementCollector(doc).OfClass(typeof(Dimension)).Cast<Dimension>()
                    .Where(x => x.OwnerViewId == view.Id && x.Curve is Line).Select(x => inverse.OfPoint(((Line)x.Curve).Origin)).ToList();
                // Half a paper inch in model feet: 0.5 / 12 times the scale, so 0.833 ft at 1:20.
                double margin = 0.5 / 12 * view.Scale;
                // The edge moves half way to the nearest dimension beyond it. With minX = 2 and
                // dimensions at X = 0 and -3, the nearest is 2 away, so the edge becomes 1; with
                // none it becomes 2 minus the margin. A dimension's origin counts on any side it
                // lies beyond, whatever its orientation.
                double Half(IEnumerable<double> beyond, double edge, double sign) =>
                    beyond.Any() ? edge + sign * beyond.Min(d => Math.Abs(d - edge)) / 2 : edge + sign * margin;
                ViewExtents.SetCrop(view,
                    Half(lines.Where(p => p.X < minX).Select(p => p.X), minX, -1), Half(lines.Where(p => p.Y < minY).Select(p => p.Y), minY, -1),
                    Half(lines.Where(p => p.X > maxX).Select(p => p.X), maxX, 1), Half(lines.Where(p => p.Y > maxY).Select(p => p.Y), maxY, 1));
            }
        }
    }

    public static class ShirnkExtendViewers
    {
        /// <summary>
        /// Widens each section view's crop box where it cuts off part of its assembly's members.
        /// </summary>
        public static void ExtendCropViews(Document doc, List<View> views, AssemblyViewConfig config)
        {
            // Views not tied to an assembly are skipped.
            foreach (var view in views.OfType<ViewSection>().Where(x => x.IsValidObject && x.AssociatedAssemblyInstanceId != ElementId.InvalidElementId))
            {
                var assembly = doc.GetElement(view.AssociatedAssemblyInstanceId) as AssemblyInstance;
                var extents = assembly == null ? null : ViewExtents.Of(view, AssemblyUtils.GetMembers(assembly));
                if (extents == null)
                    continue;
                var crop = view.CropBox;
                // The crop only grows: a crop from X = -5 to 5 around members from -6 to 3 becomes
                // -6 to 5.
                ViewExtents.SetCrop(view, Math.Min(crop.Min.X, extents.Value.MinX), Math.Min(crop.Min.Y, extents.Value.MinY),
                    Math.Max(crop.Max.X, extents.Value.MaxX), Math.Max(crop.Max.Y, extents.Value.MaxY));
            }
        }
    }

    /// <summary>
    /// Puts the cut of the assembly's sections (A and B) half way through the assembly along the view's direction.
    /// </summary>
    public class MoveViewersToMidleBwteenElementAndFirstDimension
    {
        private readonly Document _doc;
        private readonly SixBoundingPlanes _planes;

        public MoveViewersToMidleBwteenElementAndFirstDimension(Document doc, SixBoundingPlanes planes, AssemblyViewConfig config)
        {
            _doc = doc;
            _planes = planes;
        }

        public void Move(List<View> views)
        {
            foreach (var view in views.OfType<ViewSection>().Where(x => x.IsValidObject))
            {
                var viewType = AssemblyViewConfigItem.GetViewType(view);
                // Only sections A and B and their back views are moved.
                if (viewType != RevitAssemblyViewType.SectionA && viewType != RevitAssemblyViewType.SectionABackView
                    && viewType != RevitAssemblyViewType.SectionB && viewType != RevitAssemblyViewType.SectionBBackView)
                    continue;
                XYZ direction = view.ViewDirection;
                // The planes kept are those whose normal is parallel or opposite to the view
                // direction, within a very tight tolerance; unless exactly two are found, the view
                // stays where it is.
                var bounding = new[] { _planes.Left, _planes.Right, _planes.Front, _planes.Back, _planes.Bottom, _planes.Top }
                    .Where(x => Math.Abs(Math.Abs(x.Normal.DotProduct(direction)) - 1) < 1e-9).ToList();
                if (bounding.Count != 2)
                    continue;
                // With the planes 2 and 8 along the direction, the middle is 5, and a view origin
                // at 3.5 moves 1.5 along that direction.
                double middle = (bounding[0].Origin.DotProduct(direction) + bounding[1].Origin.DotProduct(direction)) / 2;
                ElementTransformUtils.MoveElement(_doc, view.Id, direction * (middle - view.Origin.DotProduct(direction)));
            }
        }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Views.MakeshiftAssembly
{
    /// <summary>
    /// The free views of an assembly: views its configuration makes apart from the assembly's own set (items with a
    /// free view but no view), dimensioned and tagged by the action given.
    /// </summary>
    public class SmartAssembliesMultiAssemblyPlusFreeDetailViewsManager
    {
        private readonly UIDocument _uiDoc;
        private readonly AssemblyInstance _assembly;
        private readonly DefaultWorkShopmanager _conf;
        private readonly Action<DefaultWorkShopmanager, List<Element>, Element, List<View>, AssemblyInstance, bool, bool> _createDimensionsAndTags;

        public SmartAssembliesMultiAssemblyPlusFreeDetailViewsManager(UIDocument uiDoc, AssemblyInstance assembly, DefaultWorkShopmanager conf,
            Action<DefaultWorkShopmanager, List<Element>, Element, List<View>, AssemblyInstance, bool, bool> createDimensionsAndTags)
        {
            _uiDoc = uiDoc;
            _assembly = assembly;
            _conf = conf;
            _createDimensionsAndTags = createDimensionsAndTags;
        }

        /// <summary>
        /// Items that ask for a free view but not for the assembly's own view; the list is
        /// evaluated again on each use.
        /// </summary>
        private IEnumerable<AssemblyViewConfigItem> FreeItems => _conf.AssemblyViewsConfig.AssemblyViewConfigItems.Where(x => x.CreateFreeView && !x.CreateView);

        public List<View> Create()
        {
            // Items for which CreateView gives null are dropped.
            var views = FreeItems.Select(x => UpdateAssembly.CreateView(_uiDoc.Document, _assembly.Id, x)).Where(x => x != null).ToList();
            // The dimensioning delegate runs only when at least one view was made.
            if (views.Count > 0)
            {
                var main = AssemblyUtils.GetMainElementOfAssembly(_assembly, out List<Element> members);
                _createDimensionsAndTags(_conf, members, main, views, _assembly, false, true);
            }
            return views;
        }

        /// <summary>
        /// Makes the free views again.
        /// </summary>
        public List<View> Update()
        {
            var types = new HashSet<RevitAssemblyViewType>(FreeItems.Select(x => x.ViewType));
            // Existing views of the free item types are deleted before Create, so the new views
            // are not themselves deleted.
            var old = CollectorUtils.GetAllAssemblyViews(_assembly).Where(x => types.Contains(AssemblyViewConfigItem.GetViewType(x))).Cast<Element>().ToList();
            DocumentUtils.DeleteElements(old, _uiDoc.Document);
            return Create();
        }
    }
}
