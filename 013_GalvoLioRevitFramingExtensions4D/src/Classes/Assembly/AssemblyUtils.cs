/*
 * Groups helpers around framing assemblies and the views made for them. AssemblyInstanceViews and
 * GetPersisted sort views by the view type recorded on each, read through
 * AssemblyViewConfigItem.GetViewType. The visibility helpers hide or show gravity points and other
 * sections' marks across a list of views. AssemblyExtents.Corner measures the members' box in the
 * assembly's own axes; its Min and Max feed both SixBoundingPlanes and the size parameters written
 * by AssemblyAreaAndGabaritManager. GetAssemblyElementsForCreateUpdateAssembly picks the elements
 * an assembly takes with its main elements, and GetSmartAssembliesNewMembers narrows that to
 * elements not yet in any assembly.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions.GravityPoint;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Assembly
{
    /// <summary>
    /// The views of an assembly, sorted by the type of assembly view each was made as.
    /// </summary>
    public class AssemblyInstanceViews
    {
        /// <summary>
        /// Null views and views whose Revit object is no longer valid, such as deleted ones, are
        /// dropped once here, so every property below filters an already checked list.
        /// </summary>
        public AssemblyInstanceViews(List<View> views)
        {
            AllViews = views.Where(x => x != null && x.IsValidObject).ToList();
        }

        public List<View> AllViews { get; }

        /// <summary>
        /// Each property runs Of on every read and returns a new list; only ViewSection views are
        /// considered, so a 3D view or schedule never appears in them.
        /// </summary>
        public List<ViewSection> ElevationFront => Of(RevitAssemblyViewType.ElevationFront);
        public List<ViewSection> ElevationBack => Of(RevitAssemblyViewType.ElevationBack);
        public List<ViewSection> ElevationTop => Of(RevitAssemblyViewType.ElevationTop);
        public List<ViewSection> ElevationBottom => Of(RevitAssemblyViewType.ElevationBottom);
        /// <summary>
        /// The plan also takes the flipped plan, and sections A and B take their back views, so one
        /// property covers both directions of a cut.
        /// </summary>
        public List<ViewSection> ElevationPlan => Of(RevitAssemblyViewType.ElevationPlan, RevitAssemblyViewType.ElevationPlanFlipped);
        public List<ViewSection> ViewSectionLeft => Of(RevitAssemblyViewType.SectionLeft);
        public List<ViewSection> ViewSectionRight => Of(RevitAssemblyViewType.SectionRight);
        public List<ViewSection> ViewSectionA => Of(RevitAssemblyViewType.SectionA, RevitAssemblyViewType.SectionABackView);
        public List<ViewSection> ViewSectionB => Of(RevitAssemblyViewType.SectionB, RevitAssemblyViewType.SectionBBackView);

        /// <summary>
        /// The elevations and sections, which get dimensions.
        /// </summary>
        public List<ViewSection> GetAllDimensionableViews()
        {
            // Any section or elevation with a recorded type other than None counts; 3D views,
            // schedules and sheets are not ViewSection and drop out.
            return AllViews.OfType<ViewSection>().Where(x => AssemblyViewConfigItem.GetViewType(x) != RevitAssemblyViewType.None).ToList();
        }

        /// <summary>
        /// A view matches when its recorded type is any of the given ones; called with no types, it
        /// matches nothing.
        /// </summary>
        private List<ViewSection> Of(params RevitAssemblyViewType[] types)
        {
            return AllViews.OfType<ViewSection>().Where(x => types.Contains(AssemblyViewConfigItem.GetViewType(x))).ToList();
        }
    }

    public static class AssemblyViewExtensions
    {
        /// <summary>
        /// The type the view was made as from an item of the assembly view configuration; null for a view the tools
        /// did not make so, among them the assembly's sheet and level view, which no item makes.
        /// </summary>
        public static RevitAssemblyViewType? GetPersisted(this View view)
        {
            // Example: a view recorded as SectionB gives SectionB; one recorded as Level gives
            // null, the same as a view recorded as None.
            var viewType = AssemblyViewConfigItem.GetViewType(view);
            return viewType == RevitAssemblyViewType.None || viewType == RevitAssemblyViewType.AssemblyDrawingSheetView || viewType == RevitAssemblyViewType.Level
                ? null : viewType;
        }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils
{
    public static class AssemblyData
    {
        /// <summary>
        /// Only forwards to the element extension of the same name, so both give the same answer.
        /// </summary>
        public static bool IsAssemblyMainElementSlopedStructuralFraming(Element element)
        {
            return element.IsAssemblyMainElementSlopedStructuralFraming();
        }
    }

    public static class FramingAssemblyUtils
    {

        /// <summary>
        /// Shows the assembly's gravity point in the views when the configuration inserts one, else hides it.
        /// </summary>
        public static void SetGravityPointVisibility(this AssemblyInstance assembly, AssemblyViewConfig config, List<View> views)
        {
            // Gravity points are found among the members by the family name GravityPointManager
            // holds, not by category; their ids are gathered once for all views.
            var gravityPoints = AssemblyUtils.GetMembers(assembly).OfType<FamilyInstance>()
                .Where(x => x.Symbol?.Family?.Name == GravityPointManager.GravityPointFamilyName).Select(x => x.Id).ToList();
            // With no gravity point in the assembly no view is touched, whatever the configuration
            // says.
            if (gravityPoints.Count == 0)
                return;
            // Null and invalid views are skipped; every remaining view gets the same hide or
            // unhide call, so the outcome depends only on InsertGravityPoint.
            foreach (var view in views.Where(x => x != null && x.IsValidObject))
            {
                if (config.InsertGravityPoint)
                    view.UnhideElements(gravityPoints);
                else
                    view.HideElements(gravityPoints);
            }
        }
    }

    public static class ViewSectionHidingUtils
    {
        /// <summary>
        /// Hides the marks of the assembly's other sections in each view.
        /// </summary>
        public static void HideViewsInViews(List<View> views, AssemblyViewConfig config, AssemblyInstance assembly)
        {
            // Only valid sections take part, and each hides the ids of all the others: with three
            // sections every view hides two, with one section nothing is hidden.
            var sections = views.OfType<ViewSection>().Where(x => x.IsValidObject).ToList();
            foreach (var view in sections)
            {
                var others = sections.Where(x => x.Id != view.Id).Select(x => x.Id).ToList();
                // The empty list of a lone section is never passed to HideElements.
                if (others.Count > 0)
                    view.HideElements(others);
            }
        }
    }

    /// <summary>
    /// The six planes that bound an assembly's members, along the assembly's axes.
    /// </summary>
    public class SixBoundingPlanes
    {
        /// <summary>
        /// Each normal points out of the box: Left, Front and Bottom face negative X, Y and Z
        /// through the minimum corner, the other three face positive through the maximum corner.
        /// </summary>
        public Plane Left { get; private set; }
        public Plane Right { get; private set; }
        public Plane Front { get; private set; }
        public Plane Back { get; private set; }
        public Plane Bottom { get; private set; }
        public Plane Top { get; private set; }

        public static SixBoundingPlanes GetBoundingPlanesOfAssemblie(AssemblyInstance assembly)
        {
            // Min and max are in the assembly's own coordinates, so the transform's OfPoint puts
            // them back into the model; with the origin at (10,0,0) and unrotated axes, a local
            // min of (0,0,0) gives a Left plane through (10,0,0) facing -X.
            var t = assembly.GetTransform();
            var min = AssemblyExtents.Min(assembly);
            var max = AssemblyExtents.Max(assembly);
            return new SixBoundingPlanes
            {
                Left = Plane.CreateByNormalAndOrigin(-t.BasisX, t.OfPoint(min)),
                Right = Plane.CreateByNormalAndOrigin(t.BasisX, t.OfPoint(max)),
                Front = Plane.CreateByNormalAndOrigin(-t.BasisY, t.OfPoint(min)),
                Back = Plane.CreateByNormalAndOrigin(t.BasisY, t.OfPoint(max)),
                Bottom = Plane.CreateByNormalAndOrigin(-t.BasisZ, t.OfPoint(min)),
                Top = Plane.CreateByNormalAndOrigin(t.BasisZ, t.OfPoint(max))
            };
        }
    }

    /// <summary>
    /// The box of an assembly's members in the assembly's own axes.
    /// </summary>
    public static class AssemblyExtents
    {
        public static XYZ Min(AssemblyInstance assembly) => Corner(assembly, Math.Min);

        public static XYZ Max(AssemblyInstance assembly) => Corner(assembly, Math.Max);

        /// <summary>
        /// Each member's model bounding box gives eight corners, which the inverse transform turns
        /// into assembly coordinates; the smallest or largest X, Y and Z are then picked
        /// separately, so the result may be a point no member touches.
        /// </summary>
        private static XYZ Corner(AssemblyInstance assembly, Func<double, double, double> pick)
        {
            var inverse = assembly.GetTransform().Inverse;
            // Members without a model box, where get_BoundingBox(null) gives null, are left out;
            // since the model box is axis-aligned in the model, on a rotated assembly the result
            // encloses the members' boxes rather than their exact shapes.
            var points = AssemblyUtils.GetMembers(assembly).Select(x => x.get_BoundingBox(null)).Where(x => x != null)
                .SelectMany(b => new[] { b.Min, b.Max, new XYZ(b.Min.X, b.Max.Y, b.Min.Z), new XYZ(b.Max.X, b.Min.Y, b.Max.Z),
                    new XYZ(b.Min.X, b.Min.Y, b.Max.Z), new XYZ(b.Max.X, b.Max.Y, b.Min.Z), new XYZ(b.Min.X, b.Max.Y, b.Max.Z), new XYZ(b.Max.X, b.Min.Y, b.Min.Z) })
                .Select(inverse.OfPoint).ToList();
            // With no member box at all both Min and Max are the origin, so sizes derived from
            // them come out zero.
            if (points.Count == 0)
                return XYZ.Zero;
            // Example: corners at local (0,0,0), (2,1,3) and (-1,4,0) give Min (-1,0,0) and Max
            // (2,4,3).
            return new XYZ(points.Select(p => p.X).Aggregate(pick), points.Select(p => p.Y).Aggregate(pick), points.Select(p => p.Z).Aggregate(pick));
        }
    }

    public static class AssemblyAreaAndGabaritManager
    {
        /// <summary>
        /// The values computed for these parameters are in feet and, for the area, square feet.
        /// </summary>
        public const string LengthParameter = "Assembly Length";
        public const string WidthParameter = "Assembly Width";
        public const string HeightParameter = "Assembly Height";
        public const string AreaParameter = "Assembly Area";

        /// <summary>
        /// Writes the assembly's overall length, width and height along its axes, and its front area, into the
        /// assembly's parameters of those names where it has them.
        /// </summary>
        public static void SetAreaAndGabarit(AssemblyInstance assembly)
        {
            // Sizes run along the assembly's axes, X length, Y width, Z height; the area
            // multiplies length by height, so 4 by 0.5 by 2.5 ft gives 10 sq ft.
            var size = AssemblyExtents.Max(assembly) - AssemblyExtents.Min(assembly);
            assembly.SetParameterValue(LengthParameter, size.X);
            assembly.SetParameterValue(WidthParameter, size.Y);
            assembly.SetParameterValue(HeightParameter, size.Z);
            assembly.SetParameterValue(AreaParameter, size.X * size.Z);
        }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils.SmartAssemblySpecific
{
    public static class SmartAssemblyUtils
    {
        /// <summary>
        /// Doors and windows are told apart from other hosted instances by these two categories
        /// only.
        /// </summary>
        private static readonly BuiltInCategory[] OpeningCategories = { BuiltInCategory.OST_Doors, BuiltInCategory.OST_Windows };

        /// <summary>
        /// The main elements and what the configuration takes with them: the elements they host (doors and windows
        /// only with openings) and their nested components, but no element whose Exclude From Assembly is on.
        /// </summary>
        public static List<Element> GetAssemblyElementsForCreateUpdateAssembly(List<Element> mainElements, bool isT4RConfig, bool includeOpenings, IncludeInAssembly.IncludeInAssemblyType includeInAssembly)
        {
            // The result starts as a copy of the main elements, so they come first, in their given
            // order, and are returned as they are when the list is empty.
            var result = new List<Element>(mainElements);
            if (mainElements.Count == 0)
                return result;
            // Every main element is taken to belong to the first one's document; its family
            // instances are collected once and scanned for each element.
            var doc = mainElements[0].Document;
            var instances = new FilteredElementCollector(doc).OfClass(typeof(FamilyInstance)).Cast<FamilyInstance>().ToList();
            // Ids already taken; they keep an element from being added twice and stop the scan
            // from looping when instances refer back to each other.
            var added = new HashSet<ElementId>(mainElements.Select(x => x.Id));
            // Any mode other than MainElement pulls in hosted and nested instances.
            if (includeInAssembly != IncludeInAssembly.IncludeInAssemblyType.MainElement)
            {
                // The index runs over the growing list, so instances found under an added instance
                // are scanned in turn: a host's instance and that instance's nested components all
                // join.
                for (int i = 0; i < result.Count; i++)
                {
                    var current = result[i];
                    foreach (var instance in instances.Where(x => (x.Host?.Id == current.Id || x.SuperComponent?.Id == current.Id) && !added.Contains(x.Id)))
                    {
                        // A skipped door or window is not recorded as added, so its own nested
                        // components are not reached through it.
                        if (!includeOpenings && OpeningCategories.Any(c => instance.Category?.Id.Value == (long)c))
                            continue;
                        added.Add(instance.Id);
                        result.Add(instance);
                    }
                }
            }
            // Only MainHostedAndJoined adds elements joined to the main elements; this runs after
            // the hosted scan, so joined elements bring no hosted instances of their own.
            if (includeInAssembly == IncludeInAssembly.IncludeInAssemblyType.MainHostedAndJoined)
            {
                foreach (var main in mainElements)
                    foreach (var id in JoinGeometryUtils.GetJoinedElements(doc, main).Where(x => !added.Contains(x)))
                    {
                        added.Add(id);
                        result.Add(doc.GetElement(id));
                    }
            }
            // Main elements stay even when their exclude parameter is on; any other element with
            // it on, by instance or type, is dropped after the scan, so components found through
            // it remain.
            result.RemoveAll(x => !mainElements.Contains(x) && x.GetParameterValueAsBooleanNotNullableInstanceOrType(GLOBAL_PARAMETERS.EXCLUDE_FROM_ASSEMBLY_IF_PARAMETER_TRUE));
            return result;
        }

        /// <summary>
        /// An element that has mass: not the gravity point, not a view-specific element.
        /// </summary>
        public static bool IsElementAllowedForGravityPointCalculation(Element element)
        {
            // Model elements have no owner view, so view-specific elements fail the first test;
            // the gravity point family is excluded by name.
            return element.OwnerViewId == ElementId.InvalidElementId
                && !(element is FamilyInstance f && f.Symbol?.Family?.Name == GravityPointManager.GravityPointFamilyName);
        }
    }

    public static class SmartAssembliesAssemblyManager
    {
        /// <summary>
        /// The elements the configuration takes with the main elements that are not members yet.
        /// </summary>
        public static List<Element> GetSmartAssembliesNewMembers(AssemblyInstance assembly, bool isT4RConfig, bool includeOpenings, IncludeInAssembly.IncludeInAssemblyType includeInAssembly, ref List<Element> mainElements)
        {
            // Members are compared by id, and elements already in this or any other assembly are
            // dropped, so none is taken from another assembly.
            var members = new HashSet<ElementId>(assembly.GetMemberIds());
            return SmartAssemblyUtils.GetAssemblyElementsForCreateUpdateAssembly(mainElements, isT4RConfig, includeOpenings, includeInAssembly)
                .Where(x => !members.Contains(x.Id) && x.AssemblyInstanceId == ElementId.InvalidElementId).ToList();
        }
    }
}
