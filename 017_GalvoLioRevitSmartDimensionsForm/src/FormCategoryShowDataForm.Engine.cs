/*
 * Turns picked walls and a point into Revit dimensions. The entry points fill the shared
 * pickedWalls list and a point through interactive picks, then build dimension line settings and
 * WallDimensioningOptions for CreateWallDimensions. It lays each line parallel to the first wall
 * in one transaction. For each wall chain, CollectDimensionedElements gathers the planes to
 * measure, and CreateDimension sorts them along the line, merges coincident ones and creates the
 * dimension. Tolerance-based helpers at the end test directions and plan distances.
 */
namespace GalvoLio.Revit.SmartDimensions.Forms
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Linq;
    using Autodesk.Revit.DB;
    using Autodesk.Revit.UI;
    using Autodesk.Revit.UI.Selection;
    using GalvoLio.Revit.Extentions.Elements;
    using GalvoLio.Revit.SmartDimensions.Operations;
    using GalvoLio.Utilities.Extensions;
    using Tallenex.Mui;
    using DimensionLine = GalvoLio.Revit.SmartDimensions.DimensionLineSettings.DimensionLineSettings;
    using View = Autodesk.Revit.DB.View;

    /// <summary>
    /// The dimensioning engine: picks walls and where their dimension lines go, collects what each line measures
    /// (wall ends, walls, intersecting walls, openings, grids, elements of the chosen categories) and creates the
    /// dimensions.
    /// </summary>
    public partial class FormCategoryShowDataForm
    {
        /// <summary>
        /// Serves both as a length margin and as the margin on dot products in IsParallel and
        /// IsPerpendicular.
        /// </summary>
        private const double tolerance = 1e-6;

        /// <summary>
        /// The distance between consecutive dimension lines when no offset is given: 1 m.
        /// </summary>
        private const double defaultLineSpacing = 3.2808398950099997;

        /// <summary>
        /// Shared by the pick and dimensioning methods and kept across calls. In multiple select
        /// mode nothing here clears it, so walls from an earlier run on the same form stay in it.
        /// </summary>
        private readonly List<Wall> pickedWalls = new List<Wall>();
        /// <summary>
        /// Null until a point pick succeeds; MultipleWallsDimensionig returns early while it is
        /// null.
        /// </summary>
        private XYZ dimensionPoint;

        /// <summary>
        /// An element, the reference to one of its planes that a dimension measures, and a point on that plane.
        /// </summary>
        public class DimensionedElement
        {
            public DimensionedElement(Element element, Reference reference, XYZ point)
            {
                Element = element;
                Reference = reference;
                Point = point;
            }

            public Element Element { get; }
            public Reference Reference { get; }
            public XYZ Point { get; }
        }

        /// <summary>
        /// Defaults fit the plain wall runs: no opening height filter, intersecting walls only when
        /// touching, opening sides without centres, and 1 m between lines.
        /// </summary>
        private class WallDimensioningOptions
        {
            public bool joinInOneChain;
            public bool intersectingWallsCenterLine;
            public bool removeGridDuplicates;
            public double intersectingWallsArea;
            /// <summary>
            /// A negative height turns the opening height test off in IsAtMeasuringHeight.
            /// </summary>
            public double measuringHeight = -1;
            public bool openingCenter;
            public bool openingSides = true;
            public double lineSpacing = defaultLineSpacing;
            /// <summary>
            /// Maps a category id to how its elements are dimensioned. The grids category in this
            /// map also switches grid dimensioning on in CollectDimensionedElements.
            /// </summary>
            public Dictionary<ElementId, DimensionCreationMode> categories = new Dictionary<ElementId, DimensionCreationMode>();
        }

        public static Element GetElementFromReference(Reference reference, UIApplication uiApp)
        {
            return uiApp.ActiveUIDocument.Document.GetElement(reference);
        }

        /// <summary>
        /// Picks a wall (Esc throws OperationCanceledException); in multiple wall mode the picked walls add up.
        /// </summary>
        public void GetWallForMultipleWalls()
        {
            // PickWall throws on Esc before the list is touched, so a cancelled pick leaves the
            // earlier walls in place.
            Wall wall = PickWall();
            if (!multipleWallSelectMode)
            {
                pickedWalls.Clear();
            }
            // A wall picked twice is kept once.
            if (!pickedWalls.Contains(wall))
            {
                pickedWalls.Add(wall);
            }
        }

        /// <summary>
        /// Picks the point the dimension line goes through, giving the view a work plane when it has none; false when
        /// no wall was picked or the pick was cancelled.
        /// </summary>
        public bool PickDimensionPointMultipleWalls()
        {
            if (pickedWalls.Count == 0)
            {
                return false;
            }

            try
            {
                // An InvalidOperationException from the first pick is taken to mean the view has
                // no work plane. One is created and the pick is tried once more; a second
                // exception of that kind goes to the caller.
                try
                {
                    dimensionPoint = PickPoint();
                }
                catch (Autodesk.Revit.Exceptions.InvalidOperationException)
                {
                    CreateAndAssignNewWorkplane();
                    dimensionPoint = PickPoint();
                }
                return true;
            }
            catch (Autodesk.Revit.Exceptions.OperationCanceledException)
            {
                return false;
            }
        }

        /// <summary>
        /// Gives the active view a work plane through its origin, facing the viewer, so that points can be picked in it.
        /// </summary>
        public void CreateAndAssignNewWorkplane()
        {
            Document document = _uiApp.ActiveUIDocument.Document;
            View view = _uiApp.ActiveUIDocument.ActiveView;
            // Setting SketchPlane changes the document, so it needs its own transaction. It is
            // committed before the pick, so the plane stays in the model.
            using (Transaction transaction = new Transaction(document, "Work Plane"))
            {
                transaction.Start();
                // The plane faces the view direction and passes through the view origin, so picked
                // points land on a plane parallel to the screen.
                view.SketchPlane = SketchPlane.Create(document, Plane.CreateByNormalAndOrigin(view.ViewDirection, view.Origin));
                transaction.Commit();
            }
        }

        /// <summary>
        /// Dimensions the picked walls through the picked point. Mode: 1 the walls, 2 and their openings, 3 and the
        /// walls that meet them, 4 both, 5 the walls and grids. A second line holds the wall ends and grids when the
        /// lines are separate, and the elements of the categories dimensioned between each other.
        /// </summary>
        public void MultipleWallsDimensionig(Dictionary<ElementId, DimensionCreationMode> categories, bool grids, int mode,
            bool centerLine, bool separateLines, bool removeGridDuplicates)
        {
            if (pickedWalls.Count == 0 || dimensionPoint == null)
            {
                return;
            }

            // The first line always measures walls and wall ends. Modes 3 and 4 add intersecting
            // walls, and modes 2 and 4 add openings; any other mode adds neither. Example: mode 4
            // with grids and separate lines gives line one the walls, ends, intersecting walls and
            // openings, and line two the ends and grids.
            List<DimensionLine> lines = new List<DimensionLine>
            {
                new DimensionLine
                {
                    walls = true,
                    wallEnds = true,
                    intersectingWalls = mode == 3 || mode == 4,
                    openings = mode == 2 || mode == 4,
                    grids = grids && !separateLines,
                },
            };
            if (separateLines)
            {
                lines.Add(new DimensionLine { wallEnds = true, grids = grids });
            }

            // Spacing, height and area keep their defaults. The form's joinGridDimensions decides
            // whether all parallel walls form one chain.
            WallDimensioningOptions options = new WallDimensioningOptions
            {
                joinInOneChain = joinGridDimensions,
                intersectingWallsCenterLine = centerLine,
                removeGridDuplicates = removeGridDuplicates,
                categories = categories,
            };
            // The first picked wall sets the direction of every line, and so which walls count as
            // parallel or crossing.
            CreateWallDimensions(pickedWalls, lines, dimensionPoint, options);
        }

        /// <summary>
        /// Picks a wall and the point its dimension line goes through, and dimensions the wall's ends and its inserts
        /// of the given categories.
        /// </summary>
        public void GetPointAndLastElementWallDimensioning(List<long> categoriesId)
        {
            // Unlike the multi-wall path, Esc in either pick is not caught here and reaches the
            // caller. pickedWalls is not touched.
            Wall wall = PickWall();
            XYZ point = PickPoint();
            WallDimensioningOptions options = new WallDimensioningOptions();
            foreach (long categoryId in categoriesId)
            {
                // With a single line, CreateWallDimensions lets all modes through, so each listed
                // category is measured on its sides only.
                options.categories[ElementIdWrapper.Create(categoryId)] = DimensionCreationMode.OnElement;
            }
            // The line measures wall ends or joined walls' faces plus the category inserts. Since
            // walls is false, crossing walls are not added.
            CreateWallDimensions(new List<Wall> { wall }, new List<DimensionLine> { new DimensionLine { wallEnds = true } }, point, options);
        }

        /// <summary>
        /// After "Insert Dimension": picks walls and a point and dimensions the categories of the chosen preset.
        /// </summary>
        public void CategoriesDimensioning()
        {
            DataTable table = dataSSIAuto.Ds.Tables[dataSSIAuto.DefaultTableName];
            Dictionary<ElementId, DimensionCreationMode> categories = new Dictionary<ElementId, DimensionCreationMode>();
            foreach (DataRow row in table.Rows)
            {
                // Only rows with Auto Dimension checked count; a DBNull cell fails the bool test
                // and counts as unchecked. Example: auto, between and centre checked gives
                // BetweenElements | CenterLine, value 6.
                if (row[2] is bool auto && auto)
                {
                    DimensionCreationMode mode = (row[4] is bool on && on ? DimensionCreationMode.OnElement : DimensionCreationMode.None)
                        | (row[3] is bool between && between ? DimensionCreationMode.BetweenElements : DimensionCreationMode.None)
                        | (row[5] is bool center && center ? DimensionCreationMode.CenterLine : DimensionCreationMode.None);
                    categories[ElementIdWrapper.Create((int)row[0])] = mode;
                }
            }

            multipleWallSelectMode = true;
            if (PickWalls() && PickDimensionPointMultipleWalls())
            {
                // Grids are dimensioned when their category is in the map. Mode 1 leaves openings
                // and intersecting walls off. Unchecking the one-line box moves wall ends and
                // grids onto a second line.
                MultipleWallsDimensionig(categories, categories.ContainsKey(new ElementId(BuiltInCategory.OST_Grids)), 1, false,
                    !checkBoxOneDimensionLine.Checked, false);
            }
        }

        /// <summary>
        /// Picks walls and dimensions them as the wall dimensioning preset says: a line a column, at its offset from
        /// the first wall's finish (or through a picked point), one chain for all walls or one a wall.
        /// </summary>
        public void WallsDimensioningByPreset(DataSetSerializationInfo preset)
        {
            string name = preset.DefaultTableName;
            DataTable table = preset.Ds.Tables[name];
            double offset = WallDimensioningSDC.GetValue(preset.dimensionOffsets, name, defaultLineSpacing);
            // Three settings are stored as strings in the table's Prefix, DisplayExpression and
            // Namespace, and parsed in the current culture. Unparsable text gives no joining, no
            // height filter (-1) and an area of 0.
            WallDimensioningOptions options = new WallDimensioningOptions
            {
                joinInOneChain = bool.TryParse(table.Prefix, out bool join) && join,
                measuringHeight = double.TryParse(table.DisplayExpression, out double height) ? height : -1,
                intersectingWallsArea = double.TryParse(table.Namespace, out double area) ? area : 0,
                openingCenter = WallDimensioningConfigurationForm.GetMeasureOpeningCenter(name, preset),
                openingSides = WallDimensioningConfigurationForm.GetMeasureOpeningSides(name, preset),
                lineSpacing = offset > 0 ? offset : defaultLineSpacing,
            };

            multipleWallSelectMode = true;
            if (!PickWalls())
            {
                return;
            }

            // Parallel walls are sought only when the preset has name-keyed filters. The stored
            // selecting width is the search area, and it is 0 when unset.
            if (preset.filteringCategoriesAndName.Count > 0)
            {
                AddParallelWalls(Hellper.GetSelectBySettings(name, preset.filteringCategoriesAndName),
                    WallDimensioningSDC.GetValue(preset.selectingWidth, name, 0));
            }

            Wall first = pickedWalls[0];
            // Start of the first wall's location line, moved to the side its Orientation points to
            // by half its width plus the offset. Example: width 0.8 and offset 3 put the point 3.4
            // from the wall axis.
            XYZ point = first.GetLocationCurveCurve().GetEndPoint(0) + first.Orientation * (first.Width / 2 + offset);
            // A picked point replaces the computed one; cancelling that pick ends the run with
            // nothing created.
            if (WallDimensioningSDC.IsUserSelectedPoint(preset, name))
            {
                if (!PickDimensionPointMultipleWalls())
                {
                    return;
                }
                point = dimensionPoint;
            }

            CreateWallDimensions(pickedWalls, WallDimensioningSDC.GetDimensionLines(table), point, options);
        }

        /// <summary>
        /// For each end of the wall: nothing where a picked wall goes on in line, the outer face of a wall joined across
        /// it, else the wall's own end face.
        /// </summary>
        private void GetWallEndsOrConnectingWallsOuterFaces(Wall theOneWall, List<Wall> joinedWalls,
            DimensionedElement dimTheOneWall, ref List<DimensionedElement> dimensionElements, Line myLine, XYZ oneStart,
            XYZ oneEnd, List<Wall> masterWalls)
        {
            // The face sought at the start points back along the wall, and the face at the end
            // points forward.
            XYZ wallDirection = (oneEnd - oneStart).Normalize();
            XYZ[] ends = { oneStart, oneEnd };
            for (int end = 0; end < 2; end++)
            {
                XYZ outward = end == 0 ? -wallDirection : wallDirection;
                // A joined wall belongs to this end when its location line passes within half its
                // width of the end point.
                Wall joined = joinedWalls.FirstOrDefault(w => w.GetLocationCurveCurve().Distance(ends[end]) <= w.Width / 2 + tolerance);
                // A picked wall continuing in line means the chain goes on here, so this end gets
                // no reference and the dimension runs through to the next wall.
                if (joined != null && masterWalls.Contains(joined) && IsParallel(WallDirection(joined), wallDirection))
                {
                    continue;
                }

                // Only a perpendicular joined wall lends its face, namely the face pointing
                // outward, beyond this wall's end. An angled joined wall falls back to this wall's
                // own end face.
                Element owner = joined != null && IsPerpendicular(WallDirection(joined), wallDirection) ? joined : dimTheOneWall.Element;
                PlanarFace face = GetPlanarFaces(owner).FirstOrDefault(f => f.FaceNormal.IsAlmostEqualTo(outward, tolerance));
                // A face whose normal is not along the dimension line cannot be measured on it and
                // is skipped.
                if (face != null && IsParallel(face.FaceNormal, myLine.Direction))
                {
                    dimensionElements.Add(new DimensionedElement(owner, face.Reference, face.Origin));
                }
            }
        }

        /// <summary>
        /// PickObject throws OperationCanceledException on Esc, which the callers use to end
        /// picking.
        /// </summary>
        private Wall PickWall()
        {
            DimensionSelectionFilter filter = new DimensionSelectionFilter();
            filter.setFilterCategories(new List<long> { (long)BuiltInCategory.OST_Walls });
            Reference reference = _uiApp.ActiveUIDocument.Selection.PickObject(ObjectType.Element, filter, Localization.GetString("messagePickWall"));
            return (Wall)GetElementFromReference(reference, _uiApp);
        }

        /// <summary>
        /// Picks walls until Esc; true when at least one was picked.
        /// </summary>
        private bool PickWalls()
        {
            try
            {
                // The loop's only exit is an exception; OperationCanceledException ends picking,
                // and any other exception goes to the caller.
                while (true)
                {
                    GetWallForMultipleWalls();
                }
            }
            catch (Autodesk.Revit.Exceptions.OperationCanceledException)
            {
                // Walls left from earlier runs count too, so true can come back even when this run
                // picked none.
                return pickedWalls.Count > 0;
            }
        }

        private XYZ PickPoint()
        {
            return _uiApp.ActiveUIDocument.Selection.PickPoint(Localization.GetString("messagePickDimensionPoint"));
        }

        /// <summary>
        /// Adds the walls parallel to the first picked one within the area that pass the filters that are on (same
        /// orientation, same function, same type); none when no filter is on.
        /// </summary>
        private void AddParallelWalls(FilteringCategoriesAndName filters, double area)
        {
            // The three flags switch the filters below on; with all of them off, the search is
            // skipped even with a width.
            if (!filters.architectural && !filters.mechanical && !filters.structural)
            {
                return;
            }

            Wall first = pickedWalls[0];
            XYZ origin = first.GetLocationCurveCurve().GetEndPoint(0);
            XYZ across = first.Orientation;
            foreach (Wall wall in new FilteredElementCollector(first.Document).OfClass(typeof(Wall)).Cast<Wall>().ToList())
            {
                // Only the offset of the wall's start point across the first wall is tested,
                // however far along that wall it lies. Example: with area 5, a parallel wall
                // starting 4 across is kept for the filters, and one 6 across is not.
                if (pickedWalls.Contains(wall) || !IsParallel(WallDirection(wall), WallDirection(first))
                    || Math.Abs((wall.GetLocationCurveCurve().GetEndPoint(0) - origin).DotProduct(across)) > area + tolerance)
                {
                    continue;
                }
                // Every filter that is on must pass: same Orientation, same wall function, same
                // type.
                if ((filters.architectural && !wall.Orientation.IsAlmostEqualTo(first.Orientation, tolerance))
                    || (filters.mechanical && wall.WallType?.Function != first.WallType?.Function)
                    || (filters.structural && wall.GetTypeId() != first.GetTypeId()))
                {
                    continue;
                }
                pickedWalls.Add(wall);
            }
        }

        private List<Dimension> CreateWallDimensions(List<Wall> walls, List<DimensionLine> lines, XYZ point, WallDimensioningOptions options)
        {
            Document document = _uiApp.ActiveUIDocument.Document;
            View view = _uiApp.ActiveUIDocument.ActiveView;
            // Lines run along the first wall; across is its horizontal normal.
            XYZ direction = WallDirection(walls[0]);
            XYZ across = XYZ.BasisZ.CrossProduct(direction);
            // side is +1 or -1, so further lines step away on the side of the picked point. A
            // point on the axis counts as +1.
            double side = (point - walls[0].GetLocationCurveCurve().GetEndPoint(0)).DotProduct(across) < 0 ? -1 : 1;
            // Walls neither parallel nor perpendicular to the first are ignored.
            List<Wall> parallelWalls = walls.Where(w => IsParallel(WallDirection(w), direction)).ToList();
            List<Wall> crossingWalls = walls.Where(w => IsPerpendicular(WallDirection(w), direction)).ToList();
            // Joined: one dimension per line for all parallel walls; otherwise one dimension per
            // wall per line. Example: three parallel walls and two lines give at most 2 or 6
            // dimensions.
            List<List<Wall>> chains = options.joinInOneChain
                ? new List<List<Wall>> { parallelWalls }
                : parallelWalls.Select(w => new List<Wall> { w }).ToList();

            List<Dimension> created = new List<Dimension>();
            // Every dimension shares this transaction, so an exception before Commit leaves none
            // of them in the model.
            using (Transaction transaction = new Transaction(document, "Wall Dimensioning"))
            {
                transaction.Start();
                for (int i = 0; i < lines.Count; i++)
                {
                    Line myLine = Line.CreateUnbound(point + across * (side * options.lineSpacing * i), direction);
                    // A lone line takes all category modes. With several lines, the first takes
                    // on-element and centre line, the last takes between-elements, and middle
                    // lines take none. Example: two lines give OnElement | CenterLine, then
                    // BetweenElements.
                    DimensionCreationMode modes = lines.Count == 1 ? DimensionCreationMode.OnElement | DimensionCreationMode.BetweenElements | DimensionCreationMode.CenterLine
                        : i == 0 ? DimensionCreationMode.OnElement | DimensionCreationMode.CenterLine
                        : i == lines.Count - 1 ? DimensionCreationMode.BetweenElements : DimensionCreationMode.None;
                    foreach (List<Wall> chain in chains)
                    {
                        List<DimensionedElement> elements = CollectDimensionedElements(chain, crossingWalls, walls, lines[i], myLine, modes, options);
                        Dimension dimension = CreateDimension(document, view, myLine, elements, options.removeGridDuplicates);
                        // A chain with fewer than two distinct positions gives null and is
                        // skipped.
                        if (dimension != null)
                        {
                            created.Add(dimension);
                        }
                    }
                }
                transaction.Commit();
            }
            return created;
        }

        private List<DimensionedElement> CollectDimensionedElements(List<Wall> chain, List<Wall> crossingWalls, List<Wall> masterWalls,
            DimensionLine settings, Line myLine, DimensionCreationMode modes, WallDimensioningOptions options)
        {
            XYZ direction = myLine.Direction;
            List<DimensionedElement> elements = new List<DimensionedElement>();
            foreach (Wall wall in chain)
            {
                Curve wallLine = wall.GetLocationCurveCurve();
                if (settings.wallEnds)
                {
                    // This placeholder only carries the wall; its reference and point are not
                    // read.
                    GetWallEndsOrConnectingWallsOuterFaces(wall, JoinedWalls(wall), new DimensionedElement(wall, null, null), ref elements,
                        myLine, wallLine.GetEndPoint(0), wallLine.GetEndPoint(1), masterWalls);
                }
                if (settings.openings)
                {
                    // Only doors and windows that pass the measuring height test count as
                    // openings.
                    foreach (FamilyInstance opening in GetInserts(wall).Where(i => IsOpening(i) && IsAtMeasuringHeight(i, options.measuringHeight)))
                    {
                        AddInstancePlanes(opening, elements, direction, options.openingSides, options.openingCenter);
                    }
                }
                if (settings.intersectingWalls)
                {
                    // Intersecting walls come from the whole document, picked or not. Their faces
                    // that repeat picked crossing walls fall at the same positions and are merged
                    // by CreateDimension.
                    foreach (Wall other in IntersectingWalls(wall, direction, options.intersectingWallsArea))
                    {
                        AddWallPlanes(other, elements, direction, options.intersectingWallsCenterLine);
                    }
                }
                // Runs for every chain wall; it returns at once when the map is empty or this
                // line's modes are None.
                AddCategoryElements(wall, elements, direction, modes, options.categories);
            }

            // What crosses the line counts only within the span of the chain's walls.
            List<double> positions = elements.Select(e => Position(e.Point, myLine)).ToList();
            // With nothing collected, the span falls back to the chain's wall end points, so
            // crossing walls and grids can still be found in it.
            if (positions.Count == 0)
            {
                positions = chain.SelectMany(w => new[] { w.GetLocationCurveCurve().GetEndPoint(0), w.GetLocationCurveCurve().GetEndPoint(1) }).Select(p => Position(p, myLine)).ToList();
            }
            double min = positions.Min() - tolerance;
            double max = positions.Max() + tolerance;
            List<DimensionedElement> crossing = new List<DimensionedElement>();
            // Only picked perpendicular walls count here, with two side faces each.
            if (settings.walls)
            {
                foreach (Wall wall in crossingWalls)
                {
                    AddWallPlanes(wall, crossing, direction, false);
                }
            }
            // Grids come in when the line asks for them, or when the grids category is chosen and
            // this line has any category mode. Only straight grids across the line count.
            if (settings.grids || (modes != DimensionCreationMode.None && options.categories.ContainsKey(new ElementId(BuiltInCategory.OST_Grids))))
            {
                foreach (Grid grid in new FilteredElementCollector(_uiApp.ActiveUIDocument.Document).OfClass(typeof(Grid)).Cast<Grid>())
                {
                    if (grid.Curve is Line gridLine && IsPerpendicular(gridLine.Direction, direction))
                    {
                        crossing.Add(new DimensionedElement(grid, new Reference(grid), gridLine.Origin));
                    }
                }
            }
            // Crossing items outside the span are dropped. Example: with the span at 10 to 30 and
            // grids at 5, 20 and 40, only the grid at 20 is kept.
            elements.AddRange(crossing.Where(e => Position(e.Point, myLine) >= min && Position(e.Point, myLine) <= max));
            return elements;
        }

        /// <summary>
        /// A dimension along the line through the elements' planes, in their order along it: planes at one place are
        /// measured once (a grid there stays, unless grid duplicates are removed); none for fewer than two places.
        /// </summary>
        private static Dimension CreateDimension(Document document, View view, Line myLine, List<DimensionedElement> elements, bool removeGridDuplicates)
        {
            List<DimensionedElement> kept = new List<DimensionedElement>();
            // At one position grids sort after other elements, so a wall face or other plane there
            // is kept ahead of the grid.
            foreach (DimensionedElement element in elements.OrderBy(e => Position(e.Point, myLine)).ThenBy(e => e.Element is Grid ? 1 : 0))
            {
                // A repeated position is dropped unless a grid follows a non-grid while
                // removeGridDuplicates is off. So a face and a grid at one spot give two
                // references, and two grids give one.
                if (kept.Count > 0 && Math.Abs(Position(element.Point, myLine) - Position(kept[kept.Count - 1].Point, myLine)) < tolerance
                    && (!(element.Element is Grid) || removeGridDuplicates || kept[kept.Count - 1].Element is Grid))
                {
                    continue;
                }
                kept.Add(element);
            }

            // A dimension needs two references and a span longer than the tolerance; otherwise no
            // dimension is made.
            if (kept.Count < 2)
            {
                return null;
            }
            double start = Position(kept[0].Point, myLine);
            double end = Position(kept[kept.Count - 1].Point, myLine);
            if (end - start < tolerance)
            {
                return null;
            }

            ReferenceArray references = new ReferenceArray();
            foreach (DimensionedElement element in kept)
            {
                references.Append(element.Reference);
            }
            // The bound line runs from the first to the last kept position along the unbound line.
            Line line = Line.CreateBound(myLine.Origin + myLine.Direction * start, myLine.Origin + myLine.Direction * end);
            return document.Create.NewDimension(view, line, references);
        }

        /// <summary>
        /// The elements of the chosen categories at the wall: its inserts and, when elements are found by location
        /// line, those of the wall's level standing in it; on this line as their mode and the line's modes say.
        /// </summary>
        private void AddCategoryElements(Wall wall, List<DimensionedElement> elements, XYZ direction, DimensionCreationMode modes,
            Dictionary<ElementId, DimensionCreationMode> categories)
        {
            if (categories.Count == 0 || modes == DimensionCreationMode.None)
            {
                return;
            }

            Curve wallLine = wall.GetLocationCurveCurve();
            List<Element> candidates = GetInserts(wall).Cast<Element>().ToList();
            // With the check box on, elements on the wall's level also count when they lie within
            // half the wall's width of its location line. Curve-located elements must be bound
            // straight lines.
            if (checkBoxKilnoti.Checked)
            {
                candidates.AddRange(new FilteredElementCollector(wall.Document).WhereElementIsNotElementType().ToElements()
                    .Where(e => e != wall && e.LevelId == wall.LevelId && !candidates.Contains(e)
                        && ((e.Location is LocationPoint p && wallLine.Distance(p.Point) <= wall.Width / 2 + tolerance)
                            || (e.Location is LocationCurve c && c.Curve is Line l && l.IsBound && SegmentsDistance(l, (Line)wallLine) <= wall.Width / 2 + tolerance))));
            }

            foreach (Element candidate in candidates)
            {
                // Grids are skipped here because CollectDimensionedElements adds them separately.
                if (candidate.Category == null || candidate is Grid || !categories.TryGetValue(candidate.Category.Id, out DimensionCreationMode mode))
                {
                    continue;
                }
                // Example: a category set to OnElement | BetweenElements on the first of two
                // lines, which has OnElement | CenterLine, keeps OnElement.
                mode &= modes;
                if (mode == DimensionCreationMode.None)
                {
                    continue;
                }

                bool sides = mode.HasFlag(DimensionCreationMode.OnElement);
                // Between-elements is measured at centres, like the centre line.
                bool center = mode.HasFlag(DimensionCreationMode.CenterLine) || mode.HasFlag(DimensionCreationMode.BetweenElements);
                if (candidate is FamilyInstance instance && instance.Location is LocationPoint)
                {
                    AddInstancePlanes(instance, elements, direction, sides, center);
                }
                else if (candidate is Wall crossingWall && IsPerpendicular(WallDirection(crossingWall), direction))
                {
                    // A perpendicular wall gives its centre when sides is off, and its faces
                    // otherwise.
                    AddWallPlanes(crossingWall, elements, direction, !sides);
                }
                else if (candidate.Location is LocationCurve curve && curve.Curve is Line line && IsPerpendicular(line.Direction, direction))
                {
                    // Other straight, line-located elements across the direction give one
                    // reference to the element, placed by their line's origin.
                    elements.Add(new DimensionedElement(candidate, new Reference(candidate), line.Origin));
                }
            }
        }

        /// <summary>
        /// The instance's sides and, or, its centre, by the pair of its reference planes that crosses the direction.
        /// </summary>
        private static void AddInstancePlanes(FamilyInstance instance, List<DimensionedElement> elements, XYZ direction, bool sides, bool center)
        {
            // Hand orientation along the direction gives the left and right planes; facing
            // orientation gives back and front. An instance at any other angle gives nothing.
            bool leftRight = IsParallel(instance.HandOrientation, direction);
            if (!leftRight && !IsParallel(instance.FacingOrientation, direction))
            {
                return;
            }

            XYZ axis = leftRight ? instance.HandOrientation : instance.FacingOrientation;
            // Width or Depth comes from the instance or its type. A missing value gives 0, which
            // puts both side points at the origin, and CreateDimension then keeps only one of
            // them.
            double size = GetLength(instance, leftRight ? "Width" : "Depth");
            XYZ origin = ((LocationPoint)instance.Location).Point;
            if (sides)
            {
                elements.Add(new DimensionedElement(instance, instance.GetReferences(leftRight ? FamilyInstanceReferenceType.Left : FamilyInstanceReferenceType.Back)[0], origin - axis * (size / 2)));
                elements.Add(new DimensionedElement(instance, instance.GetReferences(leftRight ? FamilyInstanceReferenceType.Right : FamilyInstanceReferenceType.Front)[0], origin + axis * (size / 2)));
            }
            if (center)
            {
                elements.Add(new DimensionedElement(instance, instance.GetReferences(leftRight ? FamilyInstanceReferenceType.CenterLeftRight : FamilyInstanceReferenceType.CenterFrontBack)[0], origin));
            }
        }

        /// <summary>
        /// A wall across the direction: its centre line, or its two side faces.
        /// </summary>
        private static void AddWallPlanes(Wall wall, List<DimensionedElement> elements, XYZ direction, bool centerLine)
        {
            if (centerLine)
            {
                // One reference to the wall element, placed by its location line's start; only
                // that point's position along the line is used.
                elements.Add(new DimensionedElement(wall, new Reference(wall), wall.GetLocationCurveCurve().GetEndPoint(0)));
                return;
            }
            foreach (PlanarFace face in GetPlanarFaces(wall).Where(f => IsParallel(f.FaceNormal, direction)))
            {
                elements.Add(new DimensionedElement(wall, face.Reference, face.Origin));
            }
        }

        /// <summary>
        /// The walls across the direction that stand within the area of the wall (0: those that touch it).
        /// </summary>
        private static List<Wall> IntersectingWalls(Wall wall, XYZ direction, double area)
        {
            Line wallLine = (Line)wall.GetLocationCurveCurve();
            return new FilteredElementCollector(wall.Document).OfClass(typeof(Wall)).Cast<Wall>()
                .Where(w => w != wall && w.GetLocationCurveCurve() is Line line && line.IsBound && IsPerpendicular(line.Direction, direction)
                    && SegmentsDistance(line, wallLine) <= area + (w.Width + wall.Width) / 2 + tolerance)
                .ToList();
        }

        private static List<Wall> JoinedWalls(Wall wall)
        {
            LocationCurve curve = (LocationCurve)wall.Location;
            // Collects the walls joined at either end, each once; joined elements that are not
            // walls are dropped.
            return curve.get_ElementsAtJoin(0).Concat(curve.get_ElementsAtJoin(1)).OfType<Wall>().Distinct().ToList();
        }

        private static List<FamilyInstance> GetInserts(Wall wall)
        {
            // Only inserts that are family instances are kept.
            return wall.FindInserts(true, false, false, false).Select(id => wall.Document.GetElement(id)).OfType<FamilyInstance>().ToList();
        }

        private static bool IsOpening(FamilyInstance instance)
        {
            BuiltInCategory? category = instance.Category?.BuiltInCategory;
            return category == BuiltInCategory.OST_Doors || category == BuiltInCategory.OST_Windows;
        }

        /// <summary>
        /// True when the opening reaches the height above its level (any opening for a negative height, or one of no height).
        /// </summary>
        private static bool IsAtMeasuringHeight(FamilyInstance opening, double measuringHeight)
        {
            double sill = GetLength(opening, "Sill Height");
            double height = GetLength(opening, "Height");
            // Example: sill 3 and height 4 with a measuring height of 5 gives 3 <= 5 <= 7, so
            // true; a measuring height of 8 gives false.
            return measuringHeight < 0 || height <= 0 || (sill <= measuringHeight + tolerance && measuringHeight <= sill + height + tolerance);
        }

        /// <summary>
        /// A length of the instance, else of its type.
        /// </summary>
        private static double GetLength(FamilyInstance instance, string name)
        {
            // An instance parameter wins over a type parameter, and a missing one gives 0; the
            // value is in internal units.
            Parameter parameter = instance.LookupParameter(name) ?? instance.Symbol?.LookupParameter(name);
            return parameter?.AsDouble() ?? 0;
        }

        private static List<PlanarFace> GetPlanarFaces(Element element)
        {
            // ComputeReferences makes face references usable in dimensions. Only top-level solids
            // are read, not geometry inside instances.
            GeometryElement geometry = element.get_Geometry(new Options { ComputeReferences = true });
            if (geometry == null)
            {
                return new List<PlanarFace>();
            }
            return geometry.OfType<Solid>().SelectMany(s => s.Faces.OfType<PlanarFace>()).ToList();
        }

        private static XYZ WallDirection(Wall wall)
        {
            Curve curve = wall.GetLocationCurveCurve();
            // Runs from start to end, so two walls drawn opposite ways give opposite directions;
            // IsParallel ignores the sign.
            return (curve.GetEndPoint(1) - curve.GetEndPoint(0)).Normalize();
        }

        private static double Position(XYZ point, Line myLine)
        {
            // Signed distance from the line's origin along its direction; all sorting and span
            // tests compare these values.
            return (point - myLine.Origin).DotProduct(myLine.Direction);
        }

        private static bool IsParallel(XYZ a, XYZ b)
        {
            // True when the absolute dot product is within tolerance of 1, for either sense.
            return Math.Abs(Math.Abs(a.Normalize().DotProduct(b.Normalize())) - 1) < tolerance;
        }

        private static bool IsPerpendicular(XYZ a, XYZ b)
        {
            return Math.Abs(a.Normalize().DotProduct(b.Normalize())) < tolerance;
        }

        /// <summary>
        /// The distance between two segments in plan: 0 when they cross.
        /// </summary>
        private static double SegmentsDistance(Line a, Line b)
        {
            XYZ a0 = a.GetEndPoint(0), a1 = a.GetEndPoint(1), b0 = b.GetEndPoint(0), b1 = b.GetEndPoint(1);
            // The segments cross in plan when each one's end points lie on opposite sides of, or
            // on, the other's line; Z is ignored. Example: (0,0)-(10,0) and (5,2)-(5,6) do not
            // cross, and the least end-point distance is 2.
            if (Side(a0, a1, b0) * Side(a0, a1, b1) <= 0 && Side(b0, b1, a0) * Side(b0, b1, a1) <= 0)
            {
                return 0;
            }
            return new[] { a.Distance(b0), a.Distance(b1), b.Distance(a0), b.Distance(a1) }.Min();
        }

        private static double Side(XYZ p, XYZ q, XYZ r)
        {
            // The Z of the cross product pq × pr: positive when r lies left of p→q, and zero on
            // the line.
            return (q.X - p.X) * (r.Y - p.Y) - (q.Y - p.Y) * (r.X - p.X);
        }
    }
}
