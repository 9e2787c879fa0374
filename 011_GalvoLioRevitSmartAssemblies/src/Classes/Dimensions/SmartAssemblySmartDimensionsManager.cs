/*
 * CreateDimensions drives the work. It finds the measure configuration whose ID matches the
 * configuration's GUID, parses the main element's cuts and bounding planes, and turns them into
 * dimension-line positions set a scaled step outside the element. Create builds each Revit
 * dimension from face references, and Add wraps it in a DimensionInfo kept in a horizontal or a
 * vertical list. OutermostOr then finds the farthest lines, so the annotater can place its notes
 * beyond them. Dimensions are made through NewDimension, which Revit allows only inside an open
 * transaction, so the caller must have one started.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementUtils;
using GalvoLio.Geometry;
using GalvoLio.Geometry.DataClasses;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Manager;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Measure.ElementMeasurers;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils.SmartAssemblySpecific;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.Revit.SmartAssemblies.TMP.Annotate;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.GeometryParsing;
using GalvoLio.WorkshopDrawings.Model;
using GalvoLio.WorkshopDrawings.TextNote;
using GalvoLio.WorkshopDrawings.TextNote.Underline;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Dimensions.SmartDimensionsIntegration
{
    /// <summary>
    /// Dimensions an assembly view by the dimensioning configuration its item names, from the cuts and openings the
    /// dimension system finds in the main element's faces: the overall length under the element and height on its
    /// right, a chain of the openings' and cuts' sides from the element's left above it and from its bottom on its
    /// left; then the notes, underlines and joined corners the SmartAssemblies settings ask for.
    /// </summary>
    public class SmartAssemblySmartDimensionsManager<T> where T : View
    {
        private readonly UIDocument _uiDoc;
        /// <summary>
        /// Names the measure configuration to use through Configuration.GUID. It may be null or
        /// have no Configuration, and then no dimensions are made.
        /// </summary>
        private readonly SmartDimensionsConfiguration _configuration;
        private readonly ISmartDimensionsAvailableParameterFilters _documentParameterProvider;
        private readonly List<MeasureConfiguration> _allMeasureRuleConfigs;

        public SmartAssemblySmartDimensionsManager(UIDocument uiDoc, SmartDimensionsConfiguration configuration, ISmartDimensionsAvailableParameterFilters documentParameterProvider,
            List<MeasureConfiguration> allMeasureRuleConfigs)
        {
            _uiDoc = uiDoc;
            _configuration = configuration;
            _documentParameterProvider = documentParameterProvider;
            // A null list falls back to every dimensioning configuration cached for the document,
            // so a caller that passes the list skips that lookup.
            _allMeasureRuleConfigs = allMeasureRuleConfigs ?? SmartAssembliesCache.GetAllDimensioningConfigsFullV2(uiDoc.Document);
        }

        /// <summary>
        /// The dimensions made in the view, each with what it measures; none when the view names no configuration.
        /// </summary>
        public List<Tuple<Dimension, DimensionInfo>> CreateDimensions(T view, ref IList<DimensionAndTag> dimensionsAndTags, ref DimensionPersister persister)
        {
            var result = new List<Tuple<Dimension, DimensionInfo>>();
            // Matches by text, the measure's ID as a string against the GUID string. When the
            // configuration or its Configuration is null, the comparison is with null and nothing
            // matches.
            var measure = _allMeasureRuleConfigs.FirstOrDefault(x => x.ID.ToString() == _configuration?.Configuration?.GUID);
            var assembly = view.Document.GetElement(view.AssociatedAssemblyInstanceId) as AssemblyInstance;
            // The pattern also binds section. A view that is not a section returns the empty list,
            // even when an assembly and a measure are found.
            if (measure == null || assembly == null || !(view is ViewSection section))
                return result;
            var main = AssemblyUtils.GetMainElementOfAssembly(assembly, out _);
            var settings = SmartAssembliesSettingsVM.GetConfig();
            var cuts = new ElementCutsParser(main, view, settings, assembly.GetTransform()).Parse(view, settings);
            var planes = cuts.planes;
            // Every dimension starts from the first face of a bounding plane, so all four planes
            // must be found or nothing is drawn.
            if (planes?.Left == null || planes.Right == null || planes.Top == null || planes.Bottom == null)
                return result;
            XYZ right = view.RightDirection, up = view.UpDirection;
            double step = measure.Offset * view.Scale;
            // These are the positions of the dimension lines, as coordinates along up or right,
            // one step outside each side of the element. For example, a bottom plane at 4.0 along
            // up with a step of 1.0 gives below = 3.0.
            double below = planes.Bottom.Plane.Origin.DotProduct(up) - step, above = planes.Top.Plane.Origin.DotProduct(up) + step;
            double leftOf = planes.Left.Plane.Origin.DotProduct(right) - step, rightOf = planes.Right.Plane.Origin.DotProduct(right) + step;
            var horizontal = new List<DimensionInfo>();
            var vertical = new List<DimensionInfo>();

            if (measure.OverallDimensions)
            {
                // Overall length runs from the left face to the right face on the line below the
                // element. Overall height runs from bottom to top on the line to its right. Both
                // refer to the main element alone.
                Add(horizontal, Create(section, right, up, below, planes.Left.Faces[0], planes.Right.Faces[0]), DimensioningType.TotalFramingLength, PositionType.Bottom, new List<Element> { main });
                Add(vertical, Create(section, up, right, rightOf, planes.Bottom.Faces[0], planes.Top.Faces[0]), DimensioningType.TotalFramingLength, PositionType.Right, new List<Element> { main });
            }
            if (measure.OpeningDimensions)
            {
                // Only openings whose cut has a subtype other than None are measured.
                var openings = cuts.OpeningsAndSideHolesFront.Where(x => x.CutInfo.SubTypeOfCut != TypeOfCut.None).ToList();
                var sides = openings.SelectMany(x => x.Faces).ToList();
                // Faces facing along right mark horizontal positions, and those facing along up
                // mark vertical ones. Each list keeps one face per position.
                var across = Faces(sides, right);
                var along = Faces(sides, up);
                if (across.Count > 0)
                    Add(horizontal, Create(section, right, up, above, new[] { planes.Left.Faces[0] }.Concat(across).ToArray()), DimensioningType.StudsTotalOpeningLength, PositionType.Top, openings);
                if (along.Count > 0)
                    Add(vertical, Create(section, up, right, leftOf, new[] { planes.Bottom.Faces[0] }.Concat(along).ToArray()), DimensioningType.StudsTotalOpeningLength, PositionType.Left, openings);
            }
            if (measure.CutDimensions)
            {
                // Cuts on all four sides feed one horizontal chain. Only faces facing along right
                // are used, so cuts add no vertical dimension.
                var cutList = cuts.CutsTop.Concat(cuts.CutsBottom).Concat(cuts.CutsLeft).Concat(cuts.CutsRight).ToList();
                var across = Faces(cutList.SelectMany(x => x.FacesInCut), right);
                if (across.Count > 0)
                    Add(horizontal, Create(section, right, up, above + (horizontal.Any(x => (x.Position & PositionType.Top) != 0) ? step : 0),
                        new[] { planes.Left.Faces[0] }.Concat(across).ToArray()), DimensioningType.Position, PositionType.Top, cutList);
            }

            // Horizontal dimensions come first in every output list, then vertical ones.
            var all = horizontal.Concat(vertical).ToList();
            var elementPlanes = new FourBoundingPlanes { Left = planes.Left.Plane, Right = planes.Right.Plane, Top = planes.Top.Plane, Bottom = planes.Bottom.Plane };
            // These are the outer limits the annotater works beyond. Each side's plane passes
            // through the farthest dimension line on that side, or through the offset line when
            // none lies farther. Vertical dimensions fix left and right, and horizontal ones fix
            // top and bottom.
            var lastPlanes = new FourBoundingPlanes
            {
                Left = Plane.CreateByNormalAndOrigin(right.Negate(), right * OutermostOr(vertical, right, leftOf, Math.Min)),
                Right = Plane.CreateByNormalAndOrigin(right, right * OutermostOr(vertical, right, rightOf, Math.Max)),
                Top = Plane.CreateByNormalAndOrigin(up, up * OutermostOr(horizontal, up, above, Math.Max)),
                Bottom = Plane.CreateByNormalAndOrigin(up.Negate(), up * OutermostOr(horizontal, up, below, Math.Min))
            };
            new DimensionsAnnotater(settings, elementPlanes, lastPlanes, section, new DetailLineStyleSetter(), _documentParameterProvider, null)
                .CreateTextNotesJoinCornersAndTexNoteLines(main, all, horizontal, vertical);

            // A new persister replaces whatever the caller passed in, and it holds exactly the
            // dimensions made here.
            persister = new DimensionPersister();
            persister.Dimensions.AddRange(all.Select(x => x.Dimension));
            // Each dimension is paired with no tag.
            dimensionsAndTags = all.Select(x => new DimensionAndTag(x.Dimension, null)).ToList();
            result.AddRange(all.Select(x => Tuple.Create(x.Dimension, x)));
            return result;
        }

        /// <summary>
        /// The faces that look along the direction, one of each place along it, in order.
        /// </summary>
        private static List<FaceAndReference> Faces(IEnumerable<FaceAndReference> faces, XYZ direction)
        {
            // Normals may point either way along the direction. Positions are rounded to six
            // decimals before grouping, so faces at 2.0000001 and 2.0000004 count as one place and
            // only the first is kept. The result runs in ascending position.
            return faces.Where(x => x.Face is PlanarFace && VectorUtils.IsVectorsEqualAnySide(x.GetNormal(), direction))
                .GroupBy(x => Math.Round(x.GetOrigin().DotProduct(direction), 6)).OrderBy(x => x.Key).Select(x => x.First()).ToList();
        }

        /// <summary>
        /// A dimension along the direction between the faces, its line the given distance along the cross direction.
        /// </summary>
        private static Dimension Create(ViewSection view, XYZ direction, XYZ cross, double at, params FaceAndReference[] faces)
        {
            var references = new ReferenceArray();
            // Faces with no reference are skipped. Fewer than two references give null instead of
            // a dimension.
            foreach (var face in faces.Where(x => x.Face.Reference != null))
                references.Append(face.Face.Reference);
            if (references.Size < 2)
                return null;
            // Moves the view origin along cross until its cross coordinate equals at. For example,
            // an origin at 3 with at = 5 is shifted by 2.
            XYZ origin = view.Origin + cross * (at - view.Origin.DotProduct(cross));
            // The line's extent spans all the given faces, including any skipped above for lacking
            // a reference.
            double start = faces.Min(x => x.GetOrigin().DotProduct(direction)), end = faces.Max(x => x.GetOrigin().DotProduct(direction));
            // Both ends keep the origin's cross position and take the start and end positions
            // along direction, so the line runs parallel to direction.
            var line = Line.CreateBound(origin + direction * (start - origin.DotProduct(direction)), origin + direction * (end - origin.DotProduct(direction)));
            return view.Document.Create.NewDimension(view, line, references);
        }

        private static void Add(List<DimensionInfo> list, Dimension dimension, DimensioningType type, PositionType position, object measured)
        {
            if (dimension == null)
                return;
            DimensionInfo info;
            // The runtime type of measured picks the DimensionInfo constructor. Any other type,
            // null included, records an empty element list.
            switch (measured)
            {
                case List<ClosedFaceLoop> openings:
                    info = new DimensionInfo(dimension, type, openings, position);
                    break;
                case List<Cut> cuts:
                    info = new DimensionInfo(dimension, type, cuts, position);
                    break;
                case List<Element> elements:
                    info = new DimensionInfo(dimension, type, elements, position);
                    break;
                default:
                    info = new DimensionInfo(dimension, type, new List<Element>(), position);
                    break;
            }
            list.Add(info);
        }

        private static double OutermostOr(List<DimensionInfo> dimensions, XYZ direction, double fallback, Func<double, double, double> pick)
        {
            // The aggregate is seeded with the fallback, so an empty list yields the fallback. For
            // example, Math.Max with fallback 10 over lines at 8 and 11.5 gives 11.5. Each curve
            // is cast to Line, and its Origin is projected onto the direction.
            return dimensions.Select(x => ((Line)x.Dimension.Curve).Origin.DotProduct(direction)).Aggregate(fallback, pick);
        }
    }
}
