/*
 * Finds the cuts, notches and openings of one Revit element and sorts them by side into an
 * ElementCuts result. Parse gathers the view's faces and asks ClosedLoopByEdgesParser for closed
 * inner loops. CalculateCutsNEW then starts from each group of bounding faces and calls GetCuts,
 * which walks joined faces depth-first through ProceedSearchInCut until the walk reaches a face
 * lying on a terminating plane. Each group of faces collected this way gets a subtype, a side
 * position from FaceParser and a depth test against IsOpeningifBiggerThan. The results are
 * deduplicated and filtered by their position flags, and cuts that pass the depth test are moved
 * into OpeningsAndSideHolesFront; the inherited Elem, Doc, AllFaces, Transformation and Pv, and
 * static global settings, are shared by every step.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Geometry;
using GalvoLio.Geometry.Comparers;
using GalvoLio.Geometry.DataClasses;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.GeometryParsing;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Faces;
using GalvoLio.Utilities;
using GalvoLio.Utilities.EnumUtils;
using GalvoLio.WorkshopDrawings.TextNote;
using TextNote = GalvoLio.WorkshopDrawings.TextNote;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.GeometryParsing
{
    /// <summary>
    /// Works on the bounding faces and planes supplied by the ElementBoundingPlanes base; the base
    /// constructor receives the element, view, assembly transform and the no-solid error flag.
    /// </summary>
    public class ElementCutsParser : ElementBoundingPlanes
    {
        /// <summary>
        /// Builds the parser for one element and view and applies settings.CutIsOpeningIfBiggerThen
        /// through SetSettings; Parse applies it again from its own settings argument.
        /// </summary>
        public ElementCutsParser(Element el, View v, SmartAssembliesSettingsVM settings,
            Transform assemblyTransform = null, bool ShowErrorIfNoSolid = false, bool isT4RConfig = false) : base(el, v,
            assemblyTransform, ShowErrorIfNoSolid)
        {
            SetSettings(settings.CutIsOpeningIfBiggerThen);
        }

        /// <summary>
        /// Returns the cuts of the element as seen from v. An exception inside the main block does
        /// not leave this method: the partly filled result is still finished by CalculateDepth and
        /// CalculateEdgeJoins and returned.
        /// </summary>
        public ElementCuts Parse(View v, SmartAssembliesSettingsVM settings)
        {
            // The settings given to this call take precedence over those given to the constructor.
            SetSettings(settings.CutIsOpeningIfBiggerThen);
            // Called before any face list below is read.
            GetViewFaces(v);
            ElementCuts result = new ElementCuts();

            try
            {
                // Get plane
                Plane frontPlaneMain = PlaneUtils.NewPlane(Pv.Front, XYZ.Zero);
                Plane sidePlane = PlaneUtils.NewPlane(Pv.Right, XYZ.Zero);

                // A new list is built from AllFaces so that only the copy, never the inherited
                // list itself, is handed to FilterOutByMaterial.
                List<FaceAndReference> allFacesToSearchThrough = AllFaces.Select(x => x).ToList();
                allFacesToSearchThrough = FacesUtilities.FilterOutByMaterial(Elem, allFacesToSearchThrough);

                // The closed-loop parser gets the material-filtered faces and is queried in three
                // directions; each answer becomes one OpeningsAndSideHoles list, and
                // CalculateCutsNEW later appends depth-tested openings to the front one.
                ClosedLoopByEdgesParser closedLoopParser = new ClosedLoopByEdgesParser(v, Elem, allFacesToSearchThrough, Transformation,
                    GeometryOptions, Pv);
                result.OpeningsAndSideHolesFront = closedLoopParser.IsFaceInClosedInnerLoop(frontPlaneMain);
                result.OpeningsAndSideHolesTop = closedLoopParser.IsFaceInClosedInnerLoop(PlaneUtils.NewPlane(Pv.Top, XYZ.Zero));
                result.OpeningsAndSideHolesLeft = closedLoopParser.IsFaceInClosedInnerLoop(PlaneUtils.NewPlane(Pv.Left, XYZ.Zero));

                // Transformation is replaced by identity only after the closed-loop parser was
                // built, so that parser gets the value as it was; GetCuts, GetCutSubType and
                // FaceParser read it afterwards.
                if (Transformation == null)
                {
                    Transformation = Transform.Identity;
                }

                // Fills result in place; the list it returns is not used here.
                CalculateCutsNEW(ref result, frontPlaneMain, sidePlane);
            }
            catch
            {
            }

            // Both steps run even when the try block failed, on whatever lists result holds at
            // that point.
            result.CalculateDepth();
            result.CalculateEdgeJoins();
            return result;
        }

        /// <summary>
        /// Fills every cut list of result. It runs GetCuts first for front-view cuts on the top,
        /// bottom, left and right faces, then for openings on front/back, left/right and top/bottom
        /// faces, each with its own search plane and set of terminating planes. Between runs it
        /// borrows cuts between lists, deduplicates them and drops them by position flag. At the
        /// end every cut whose IsOpening is set is taken out of its list and added to
        /// OpeningsAndSideHolesFront as a ClosedFaceLoop.
        /// </summary>
        private List<Cut> CalculateCutsNEW(ref ElementCuts result, Plane testPlane,
            Plane testPlaneSides)
        {
            // Retrieve planes
            ElementBoundingFaces boundingFaces;
            // boundingFaces groups the element's faces by side (TopFaces, FrontFaces and so on);
            // these are the start faces of every search below, while planes supplies the
            // terminating planes and is stored on result.
            ElementPlanes planes = GetBoundingPlanes(out boundingFaces);
            // GetCuts keeps only joined faces whose normal lies in this plane, so a plane with
            // normal Pv.Front selects walls whose normals are perpendicular to Pv.Front, the walls
            // seen edge-on in the front view.
            Plane frontPlaneMain = PlaneUtils.NewPlane(Pv.Front, XYZ.Zero);

            result.planes = planes;

            // The same material-filtered copy as in Parse, rebuilt here because this method does
            // not receive that list.
            List<FaceAndReference> allFacesToSearchThrough = AllFaces.Select(x => x).ToList();
            allFacesToSearchThrough = FacesUtilities.FilterOutByMaterial(Elem, allFacesToSearchThrough);
            List<Cut> cutList = new List<Cut>();
            // Get cuts

            ElementPlanes frontPlanes =
                new ElementPlanes(planes.Left, planes.Right, planes.Top, planes.Bottom, null, null);
            // frontPlanes (above) omits the front and back planes, bottomPlanes omits left and
            // right, and sidePlanes omits top and bottom. ProceedSearchInCut stops at a face lying
            // on any plane that is present, so the omitted pair can never end a walk.
            ElementPlanes bottomPlanes =
                new ElementPlanes(null, null, planes.Top, planes.Bottom, planes.Front, planes.Back);
            ElementPlanes sidePlanes = new ElementPlanes(planes.Left, planes.Right, null, null, planes.Front,
                planes.Back);
            // The searches below call static FacesUtilities helpers, so the document is stored on
            // that static field before the first search.
            FacesUtilities.DOCUMENT = Doc;
            // Front-view search from the top faces; a cut found here whose SubTypeOfCut is Opening
            // gets Front|Back as its alternative position. The next three calls repeat this for
            // bottom, left and right faces.
            result.CutsTop = GetCuts(frontPlaneMain, frontPlanes, boundingFaces.TopFaces, allFacesToSearchThrough,
                TextNote.PositionType.Top,
                TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Top);
            result.CutsBottom = GetCuts(frontPlaneMain, frontPlanes, boundingFaces.BottomFaces, allFacesToSearchThrough,
                TextNote.PositionType.Bottom,
                TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Bottom);
            result.CutsLeft = GetCuts(frontPlaneMain, frontPlanes, boundingFaces.LeftFaces, allFacesToSearchThrough,
                TextNote.PositionType.Left,
                TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Left);
            result.CutsRight = GetCuts(frontPlaneMain, frontPlanes, boundingFaces.RightFaces, allFacesToSearchThrough,
                TextNote.PositionType.Right,
                TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Right);

            // When the element is cut and the material filter removed at least one face, the four
            // searches are repeated on unfiltered faces; their results are appended and duplicates
            // are removed by the DistinctCuts calls below.
            if ((SolidUtilities.IsElementCutted(Elem)) && !(AllFaces.Count == allFacesToSearchThrough.Count))
            {
                // if cut is faked by  family
                FindMissingCutsWithoutFileteringByMaterial(result, boundingFaces, frontPlaneMain, frontPlanes);
            }

            try
            {
                // For example, with CutsBottom empty and CutsLeft holding a cut whose Position is
                // Left|Bottom, that cut is copied into CutsBottom and later dropped from CutsLeft
                // by the Top/Bottom filter below.
                if (result.CutsBottom.Count == 0)
                {
                    result.CutsBottom.AddRange(result.CutsLeft.FindAll(x =>
                        x.Info.Position.HasFlag(TextNote.PositionType.Bottom)));
                    result.CutsBottom.AddRange(result.CutsRight.FindAll(x =>
                        x.Info.Position.HasFlag(TextNote.PositionType.Bottom)));
                }

                // Same borrowing for the top: cuts flagged Top in the left and right lists are
                // copied only when the top search found nothing.
                if (result.CutsTop.Count == 0)
                {
                    result.CutsTop.AddRange(result.CutsLeft.FindAll(x =>
                        x.Info.Position.HasFlag(TextNote.PositionType.Top)));
                    result.CutsTop.AddRange(result.CutsRight.FindAll(x =>
                        x.Info.Position.HasFlag(TextNote.PositionType.Top)));
                }
            }
            catch
            {
            }

            // Each call removes later cuts that CutComparerEq treats as equal to an earlier cut in
            // the same list; the second round runs the same pairwise pass again on each list.
            DistinctCuts(result.CutsTop, Doc);
            DistinctCuts(result.CutsBottom, Doc);
            DistinctCuts(result.CutsLeft, Doc);
            DistinctCuts(result.CutsRight, Doc);
            DistinctCuts(result.CutsTop, Doc);
            DistinctCuts(result.CutsBottom, Doc);
            DistinctCuts(result.CutsLeft, Doc);
            DistinctCuts(result.CutsRight, Doc);


            // Cuts flagged Top or Bottom belong to the top and bottom lists, so they leave the
            // left and right lists, including those just copied from them.
            result.CutsLeft.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Top) ||
                                           x.Info.Position.HasFlag(TextNote.PositionType.Bottom));
            result.CutsRight.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Top) ||
                                            x.Info.Position.HasFlag(TextNote.PositionType.Bottom));

            // The top and bottom lists keep only cuts flagged Top or Bottom; a cut whose Position
            // is Left alone is dropped.
            result.CutsTop.RemoveAll(x => !x.Info.Position.HasFlag(TextNote.PositionType.Top) &&
                                          !x.Info.Position.HasFlag(TextNote.PositionType.Bottom));
            result.CutsBottom.RemoveAll(x => !x.Info.Position.HasFlag(TextNote.PositionType.Top) &&
                                             !x.Info.Position.HasFlag(TextNote.PositionType.Bottom));


            // Together with the removal above, a cut stays in the left or right list only if it is
            // flagged Left or Right and neither Top nor Bottom.
            result.CutsLeft.RemoveAll(x => !x.Info.Position.HasFlag(TextNote.PositionType.Left) &&
                                           !x.Info.Position.HasFlag(TextNote.PositionType.Right));
            result.CutsRight.RemoveAll(x => !x.Info.Position.HasFlag(TextNote.PositionType.Left) &&
                                            !x.Info.Position.HasFlag(TextNote.PositionType.Right));

            // Set when the front-face search across the left plane returns any cut; it decides
            // below how top-face cuts are filtered.
            bool frontSideCutsFound = false;
            // Front and back openings are searched only when the element has faces on its front or
            // back side.
            if ((boundingFaces.FrontFaces.Count > 0 || boundingFaces.BackFaces.Count > 0))
            {
                // Starting from front faces, collects walls whose normals are perpendicular to the
                // top plane's normal, stopping on the left, right, front or back planes.
                result.CutsFrontOpenings = GetCuts(planes.Top.Plane, sidePlanes, boundingFaces.FrontFaces,
                    allFacesToSearchThrough,
                    TextNote.PositionType.Front,
                    TextNote.PositionType.Front | TextNote.PositionType.Top | TextNote.PositionType.Bottom, null, false);
                result.CutsBackOpenings = GetCuts(planes.Top.Plane, sidePlanes, boundingFaces.BackFaces,
                    allFacesToSearchThrough,
                    TextNote.PositionType.Back,
                    TextNote.PositionType.Back | TextNote.PositionType.Top | TextNote.PositionType.Bottom, null, false);

                // Cuts flagged Top or Bottom are dropped from this first pair of searches before
                // the second pair adds to the same lists.
                result.CutsFrontOpenings.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Top) ||
                                                        x.Info.Position.HasFlag(TextNote.PositionType.Bottom));
                result.CutsBackOpenings.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Top) ||
                                                       x.Info.Position.HasFlag(TextNote.PositionType.Bottom));

                // Second search from the front faces: walls perpendicular to the left plane's
                // normal, stopping on the top, bottom, front or back planes; its cuts are added to
                // the same list.
                var list = GetCuts(planes.Left.Plane, bottomPlanes, boundingFaces.FrontFaces, allFacesToSearchThrough,
                    TextNote.PositionType.Front,
                    TextNote.PositionType.Front | TextNote.PositionType.Left | TextNote.PositionType.Right, null, false);
                result.CutsFrontOpenings.AddRange(list);
                if (list.Count > 0)
                {
                    frontSideCutsFound = true;
                }

                // Same second search for the back faces; its result does not affect
                // frontSideCutsFound.
                list = GetCuts(planes.Left.Plane, bottomPlanes, boundingFaces.BackFaces, allFacesToSearchThrough,
                    TextNote.PositionType.Back,
                    TextNote.PositionType.Back | TextNote.PositionType.Left | TextNote.PositionType.Right, null, false);
                result.CutsBackOpenings.AddRange(list);

                // Removes cuts that both searches of one side produced.
                DistinctCuts(result.CutsFrontOpenings, Doc);
                DistinctCuts(result.CutsBackOpenings, Doc);
                DistinctCuts(result.CutsFrontOpenings, Doc);
                DistinctCuts(result.CutsBackOpenings, Doc);

                try
                {
                    // A cut found from the front faces but positioned at Back has Front swapped
                    // for Back in its alternative position; for example Front|Top|Bottom becomes
                    // Back|Top|Bottom. Failures in this step are ignored.
                    result.CutsFrontOpenings.FindAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Back))
                        .ForEach(y =>
                            y.Info.OpeningAlternativePosition = (y.Info.OpeningAlternativePosition &
                                (~TextNote.PositionType.Front)) | TextNote.PositionType.Back);
                }
                catch
                {
                }

                try
                {
                    // Mirror of the step above: back-face cuts positioned at Front have Back
                    // swapped for Front.
                    result.CutsBackOpenings.FindAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Front))
                        .ForEach(y =>
                            y.Info.OpeningAlternativePosition = (y.Info.OpeningAlternativePosition &
                                (~TextNote.PositionType.Back)) | TextNote.PositionType.Front);
                }
                catch
                {
                }
            }

            // Left and right openings use the top plane and sidePlanes, like the first front
            // search; afterwards cuts flagged Front or Back are dropped from them.
            result.CutsLeftOpenings = GetCuts(planes.Top.Plane, sidePlanes, boundingFaces.LeftFaces,
                allFacesToSearchThrough,
                TextNote.PositionType.Left,
                TextNote.PositionType.Left | TextNote.PositionType.Top | TextNote.PositionType.Bottom, null, false);
            result.CutsRightOpenings = GetCuts(planes.Top.Plane, sidePlanes, boundingFaces.RightFaces,
                allFacesToSearchThrough,
                TextNote.PositionType.Right,
                TextNote.PositionType.Right | TextNote.PositionType.Top | TextNote.PositionType.Bottom, null, false);

            result.CutsLeftOpenings.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Front) ||
                                                   x.Info.Position.HasFlag(TextNote.PositionType.Back));
            result.CutsRightOpenings.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Front) ||
                                                    x.Info.Position.HasFlag(TextNote.PositionType.Back));

            // Both lists are created here, so the filters and the hole collection below never see
            // null even when the searches in the try block throw.
            result.CutsTopOpenings = new List<Cut>();
            result.CutsBottomOpenings = new List<Cut>();

            try
            {
                // Bottom-face search across the left plane with bottomPlanes as terminators; only
                // cuts with exactly one position flag are kept, for example Bottom is kept and
                // Bottom|Front is not.
                var bottomTop = GetCuts(planes.Left.Plane, bottomPlanes, boundingFaces.BottomFaces,
                    allFacesToSearchThrough,
                    TextNote.PositionType.Bottom,
                    TextNote.PositionType.Top | TextNote.PositionType.Bottom, null, true);
                result.CutsBottomOpenings.AddRange(bottomTop.FindAll(x => x.Info.Position.GetIndividualFlags().Count() == 1));

                bottomTop = GetCuts(planes.Left.Plane, bottomPlanes, boundingFaces.TopFaces, allFacesToSearchThrough,
                    TextNote.PositionType.Top,
                    TextNote.PositionType.Left | TextNote.PositionType.Right, null, true);

                // When no front-side cut was found, every top-face cut is kept and any positioned
                // Front or Back gets that flag added to its alternative position; for example
                // Left|Right becomes Left|Right|Front for a cut at Top|Front. Otherwise only
                // single-flag cuts are kept, as for the bottom.
                if (!frontSideCutsFound)
                {
                    try
                    {
                        foreach (Cut cut in bottomTop)
                        {
                            if (cut.Info.Position.Has(TextNote.PositionType.Front))
                            {
                                cut.Info.OpeningAlternativePosition =
                                    cut.Info.OpeningAlternativePosition | TextNote.PositionType.Front;
                            }
                            else if (cut.Info.Position.Has(TextNote.PositionType.Back))
                            {
                                cut.Info.OpeningAlternativePosition =
                                    cut.Info.OpeningAlternativePosition | TextNote.PositionType.Back;
                            }
                        }
                    }
                    catch
                    {
                    }

                    result.CutsTopOpenings.AddRange(bottomTop);
                }
                else
                {
                    result.CutsTopOpenings.AddRange(bottomTop.FindAll(x => x.Info.Position.GetIndividualFlags().Count() == 1));
                }
            }
            catch
            {
            }

            // The six opening lists keep only cuts whose SubTypeOfCut includes Opening.
            result.CutsFrontOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.Opening));
            result.CutsBackOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.Opening));
            result.CutsLeftOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.Opening));
            result.CutsRightOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.Opening));
            result.CutsTopOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.Opening));
            result.CutsBottomOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.Opening));


            // IsOpening is the depth test from IsCutConsideredAsOpening, separate from
            // SubTypeOfCut; every cut passing it is collected from all ten lists.
            List<Cut> holes = new List<Cut>();
            holes.AddRange(result.CutsBottom.FindAll(x => x.IsOpening));
            holes.AddRange(result.CutsTop.FindAll(x => x.IsOpening));
            holes.AddRange(result.CutsLeft.FindAll(x => x.IsOpening));
            holes.AddRange(result.CutsRight.FindAll(x => x.IsOpening));

            holes.AddRange(result.CutsBackOpenings.FindAll(x => x.IsOpening));
            holes.AddRange(result.CutsFrontOpenings.FindAll(x => x.IsOpening));
            holes.AddRange(result.CutsBottomOpenings.FindAll(x => x.IsOpening));
            holes.AddRange(result.CutsLeftOpenings.FindAll(x => x.IsOpening));
            holes.AddRange(result.CutsRightOpenings.FindAll(x => x.IsOpening));
            holes.AddRange(result.CutsTopOpenings.FindAll(x => x.IsOpening));

            // Removing the collected cuts from every list leaves each of them only in
            // OpeningsAndSideHolesFront.
            result.CutsBackOpenings.RemoveAll(x => x.IsOpening);
            result.CutsFrontOpenings.RemoveAll(x => x.IsOpening);
            result.CutsBottomOpenings.RemoveAll(x => x.IsOpening);
            result.CutsLeftOpenings.RemoveAll(x => x.IsOpening);
            result.CutsRightOpenings.RemoveAll(x => x.IsOpening);
            result.CutsTopOpenings.RemoveAll(x => x.IsOpening);

            result.CutsBottom.RemoveAll(x => x.IsOpening);
            result.CutsTop.RemoveAll(x => x.IsOpening);
            result.CutsLeft.RemoveAll(x => x.IsOpening);
            result.CutsRight.RemoveAll(x => x.IsOpening);
            // Each hole becomes a ClosedFaceLoop of its faces, typed Opening, carrying its
            // position and info; FacesInCut[0] exists because GetCuts creates cuts only from a
            // non-empty face list. All holes go into the front list, whatever side they came from.
            foreach (Cut hole in holes)
            {
                result.OpeningsAndSideHolesFront.Add(new ClosedFaceLoop(hole.FacesInCut.ToList(),
                    false, hole.FacesInCut[0].T, TypeOfCut.Opening, hole.Info.Position, hole.Info,
                    new List<FaceAndReference>()));
            }

            return cutList;
        }

        /// <summary>
        /// Repeats the four front-view searches on AllFaces without the material filter, keeping
        /// only non-null faces with non-zero area. Found cuts are appended to CutsTop, CutsBottom,
        /// CutsLeft and CutsRight, or assigned when a list is null; duplicates with the filtered
        /// pass are removed later by the caller.
        /// </summary>
        private void FindMissingCutsWithoutFileteringByMaterial(ElementCuts result,
            ElementBoundingFaces boundingFaces, Plane frontPlaneMain, ElementPlanes frontPlanes)
        {
            List<FaceAndReference> allFacesToSearchThrough = AllFaces
                .FindAll(x => x != null && x.Face != null &&
                              !(DoubleUtilities.IsDoublesEqual(x.Face.Area, 0)));

            List<Cut> cutsFrontStrikethrough = GetCuts(frontPlaneMain, frontPlanes, boundingFaces.TopFaces,
                allFacesToSearchThrough,
                TextNote.PositionType.Top,
                TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Top);
            // An empty or null search result leaves the target list untouched.
            if (!CollectionUtils.IsNullOrEmptyIList(cutsFrontStrikethrough))
            {
                if (result.CutsTop != null)
                    result.CutsTop.AddRange(cutsFrontStrikethrough);
                else
                    result.CutsTop = cutsFrontStrikethrough;
            }

            cutsFrontStrikethrough = GetCuts(frontPlaneMain, frontPlanes, boundingFaces.BottomFaces,
                allFacesToSearchThrough,
                TextNote.PositionType.Bottom,
                TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Bottom);

            if (!CollectionUtils.IsNullOrEmptyIList(cutsFrontStrikethrough))
            {
                if (result.CutsBottom != null)
                    result.CutsBottom.AddRange(cutsFrontStrikethrough);
                else
                    result.CutsBottom = cutsFrontStrikethrough;
            }

            cutsFrontStrikethrough = GetCuts(frontPlaneMain, frontPlanes, boundingFaces.LeftFaces,
                allFacesToSearchThrough,
                TextNote.PositionType.Left, TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Left);
            if (!CollectionUtils.IsNullOrEmptyIList(cutsFrontStrikethrough))
            {
                if (result.CutsLeft != null)
                    result.CutsLeft.AddRange(cutsFrontStrikethrough);
                else
                    result.CutsLeft = cutsFrontStrikethrough;
            }

            cutsFrontStrikethrough = GetCuts(frontPlaneMain, frontPlanes, boundingFaces.RightFaces,
                allFacesToSearchThrough,
                TextNote.PositionType.Right, TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Right);
            if (!CollectionUtils.IsNullOrEmptyIList(cutsFrontStrikethrough))
            {
                if (result.CutsRight != null)
                    result.CutsRight.AddRange(cutsFrontStrikethrough);
                else
                    result.CutsRight = cutsFrontStrikethrough;
            }
        }

        /// <summary>
        /// Depth-first walk from currentFace over its joined faces. Faces inside the cut are
        /// appended to currentFacesInCut, and faces where the walk stopped are appended to both
        /// terminator lists; the returned bool is false on every path, so callers read the lists.
        /// An exception stops the current branch and keeps what was collected.
        /// </summary>
        private static bool ProceedSearchInCut(List<FaceAndReference> allFaces, JoinedFaceInfo currentFace,
            Plane planePerpendicularToFacesToSearchFor,
            ElementPlanes planes, List<FaceAndReference> currentFacesInCut,
            List<FaceAndReference> facesOnWhichSearchTerminated, Transform t, Document doc,
            List<JoinedFaceInfo> facesOnWhichSearchTerminatedJ)
        {
            try
            {
                // Candidates are faces joined to currentFace that also occur in allFaces.
                List<JoinedFaceInfo> joinedFacesNew = FacesUtilities.GetAllJoinedFaces(currentFace, doc);
                joinedFacesNew = joinedFacesNew.FindAll(x => allFaces.Any(y =>
                    y.IsEqualTo(x.JoinedFace, doc)));

                // Keeps faces whose normal lies in the search plane; with normal Pv.Front, a face
                // with normal Pv.Top is kept and one with normal Pv.Front is not.
                joinedFacesNew = joinedFacesNew.FindAll(x => VectorUtils.GetVectorOnPlane(x.JoinedFace.GetNormal(),
                    planePerpendicularToFacesToSearchFor).IsAlmostEqualTo(x.JoinedFace.GetNormal()));

                // A candidate is skipped when the same face is already in the cut and
                // FacesAreEqualIsTheirJoiningEdgesOnSameLoop matches; this keeps the walk from
                // re-entering faces it has added.
                joinedFacesNew = joinedFacesNew.FindAll(x => !currentFacesInCut.Any(y =>
                    y.Face == x.JoinedFace.Face &&
                    GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.ElementCutsParser
                        .FacesAreEqualIsTheirJoiningEdgesOnSameLoop(y, x, doc)));

                // Largest faces come first, which matters only when the static switch below trims
                // the list to two.
                joinedFacesNew = joinedFacesNew.OrderByDescending(x => x.JoinedFace.Face.Area).ToList();

                if (joinedFacesNew.Count > 2)
                {
                    if (joinedFacesNew.Count > 2)
                    {
                        // The public static switch declared later in this class starts as true, so
                        // by default every candidate is followed.
                        if (!Dangerous_2017_04_20_Change)
                            joinedFacesNew.RemoveRange(2, joinedFacesNew.Count - 2);
                    }
                }

                foreach (JoinedFaceInfo innerJoinedFace in joinedFacesNew)
                {
                    // A face on any terminating plane ends this branch: it is recorded once in
                    // both terminator lists and is not walked further.
                    if (planes.IsFaceOnAnyPlane(innerJoinedFace, PositionType.None))
                    {
                        if (!facesOnWhichSearchTerminated.Any(x => x.IsEqualTo(innerJoinedFace.JoinedFace, doc)))
                        {
                            facesOnWhichSearchTerminated.Add(innerJoinedFace.JoinedFace);
                            facesOnWhichSearchTerminatedJ.Add(innerJoinedFace);
                        }

                        continue;
                    }

                    // With the planar-only setting, a curved face is not added to the cut but the
                    // walk still continues through it.
                    if (IsFaceValidForInclude(innerJoinedFace.JoinedFace.Face))
                    {
                        currentFacesInCut.Add(innerJoinedFace.JoinedFace);
                    }

                    ProceedSearchInCut(allFaces, innerJoinedFace, planePerpendicularToFacesToSearchFor, planes,
                        currentFacesInCut, facesOnWhichSearchTerminated, t, doc, facesOnWhichSearchTerminatedJ);
                }
            }
            catch
            {
            }

            bool b = false;
            return b;
        }

        /// <summary>
        /// Returns one Cut per group of wall faces found from the given start faces. For each start
        /// face and each joined face that passes the filters, a walk collects faces until it
        /// reaches planes; groups of two or more faces, or one slantwise face, become cuts. Each
        /// cut gets a reference point (optionally moved when useEaCenterRecalculation is true), a
        /// type and position from FaceParser, and an opening depth test. OpeningAlternativePosition
        /// is stored only on cuts whose SubTypeOfCut is Opening.
        /// </summary>
        private List<Cut> GetCuts(
            Plane planePerpendicularToFacesToSearchFor,
            ElementPlanes planes,
            List<FaceAndReference> searchBeginFromFaces,
            List<FaceAndReference> allPlanarFacess,

            TextNote.PositionType searchPositionType,
            TextNote.PositionType OpeningAlternativePosition,
            
            XYZ tmpSearchDirection = null,
            bool useEaCenterRecalculation = true
        )
        {
            List<Cut> result = new List<Cut>();

            // A private copy: faces of large cuts are removed from it so later start faces cannot
            // rebuild the same cut, without changing the caller's list.
            List<FaceAndReference> allFaces = new List<FaceAndReference>(allPlanarFacess);

            Transform t = Transformation;
            foreach (FaceAndReference searchBeginFromFace in searchBeginFromFaces)
            {
                FaceAndReference startFace = searchBeginFromFace;
                var allJoinedFaces = FacesUtilities.GetAllJoinedFaces(startFace, Doc);
                if (allJoinedFaces.Count > 0)
                {
                    List<JoinedFaceInfo> joinedFaces = new List<JoinedFaceInfo>();
                    allJoinedFaces.ForEach(x => joinedFaces.Add(x));

                    // Keeps joined faces whose normal lies in the search plane, the same rule
                    // ProceedSearchInCut applies.
                    joinedFaces.RemoveAll(x => !VectorUtils.GetVectorOnPlane(x.JoinedFace.GetNormal(),
                        planePerpendicularToFacesToSearchFor).IsAlmostEqualTo(x.JoinedFace.GetNormal()));
                    // Joined faces that are themselves start faces are removed, so a walk never
                    // begins on another face of the same side.
                    joinedFaces.RemoveAll(x => searchBeginFromFaces.Any(y => y.Face == x.JoinedFace.Face));

                    // With the global cut-changes setting off and an edge on the start face, only
                    // the two largest candidates are used as entry walls.
                    if (joinedFaces.Count > 2)
                    {
                        if (!GLOBAL_DIMENSION_SETTINGS.CUT_CHANGES_02_26)
                        {
                            if (startFace.Edge != null)
                            {
                                joinedFaces = joinedFaces.OrderByDescending(x => x.JoinedFace.Face.Area).ToList();
                                joinedFaces.RemoveRange(2, joinedFaces.Count - 2);
                            }
                        }
                    }

                    if (joinedFaces.Count > 0)
                    {
                        // Each remaining joined face starts its own walk, so one start face can
                        // yield several cuts.
                        foreach (var jf in joinedFaces)
                        {
                            // On every pass the shared start face object gets the first
                            // candidate's joining edge as Edge0, whichever candidate is being
                            // walked.
                            startFace.Edge0 = joinedFaces[0].EdgeJoin.Edge;
                            List<FaceAndReference> facesInCut = new List<FaceAndReference>();
                            //if edge != null add first face
                            if (startFace.Edge != null)
                            {
                                if (!GLOBAL_DIMENSION_SETTINGS.CUT_CHANGES_02_26)
                                {
                                    // The start face joins the cut only when its edge, projected
                                    // into the search plane, is parallel to neither XVec nor YVec;
                                    // for example an edge along XVec is skipped and an edge at 45
                                    // degrees between them adds the start face.
                                    XYZ trVec = startFace.Edge.GetVector(startFace.T);
                                    XYZ onPlane = VectorUtils.GetVectorOnPlane(trVec, planePerpendicularToFacesToSearchFor);
                                    if (VectorUtils.IsVectorsEqualAnySide(onPlane, planePerpendicularToFacesToSearchFor.XVec) ||
                                        VectorUtils.IsVectorsEqualAnySide(onPlane, planePerpendicularToFacesToSearchFor.YVec))
                                    {
                                    }
                                    else
                                    {
                                        facesInCut.Add(startFace);
                                    }
                                }
                            }

                            List<FaceAndReference> facesOnWhichSearchTerminated = new List<FaceAndReference>();
                            List<JoinedFaceInfo> facesOnWhichSearchTerminatedJ = new List<JoinedFaceInfo>();
                            // When the entry face itself lies on a terminating plane no walk
                            // happens, so facesInCut holds at most the start face.
                            var isNotOnBoundingPlane = !planes.IsFaceOnAnyPlane(jf, searchPositionType);
                            if (isNotOnBoundingPlane)
                            {
                                if (IsFaceValidForInclude(jf.JoinedFace.Face))
                                {
                                    if (allFaces.Any(x => x.IsEqualTo(jf.JoinedFace, Doc)))
                                    {
                                        facesInCut.Add(jf.JoinedFace);
                                    }
                                }

                                // The start face and entry face seed the terminator lists, so
                                // facesOnWhichSearchTerminated[1] is the first face the walk
                                // stopped on; IsCutConsideredAsOpening uses it for two-face
                                // depths.
                                facesOnWhichSearchTerminated.Add(startFace);
                                facesOnWhichSearchTerminatedJ.Add(jf);
                                ProceedSearchInCut(allFaces, jf,
                                    planePerpendicularToFacesToSearchFor, planes, facesInCut,
                                    facesOnWhichSearchTerminated, t, Doc, facesOnWhichSearchTerminatedJ);
                            }

                            if (facesInCut.Count > 0)
                            {
                                var isSlantwise = IsCutSlantwise(facesInCut);
                                bool isSingleSlantwiseFace = (facesInCut.Count == 1 && (isSlantwise));
                                // A cut needs at least two faces, or one face whose normal matches
                                // none of the six Pv directions; a single axis-aligned wall gives
                                // no cut.
                                if (facesInCut.Count >= 2 || isSingleSlantwiseFace)
                                {
                                    CutSubType cutSubType = GetCutSubType(Pv, facesInCut, Transformation, out isSlantwise);
                                    //find center
                                    EdgeArray edgeArray =
                                        FacesUtilities.GetNeededLoops(jf)[0];
                                    bool centerFlag = false;
                                    
                                    XYZ eaCenter =
                                        EdgeUtils.GetEdgeArrayCenter(edgeArray, jf.JoinedFace.Face, ref centerFlag);
                                    // When the entry face lies on a terminating plane and the
                                    // start face is the only cut face, the center is taken from
                                    // the main face's loop instead.
                                    if (!isNotOnBoundingPlane)
                                    {
                                        if (facesInCut.Count == 1)
                                        {
                                            {
                                                edgeArray =
                                                    FacesUtilities.GetNeededLoopsMainFace(jf)[0];
                                                eaCenter =
                                                    EdgeUtils.GetEdgeArrayCenter(edgeArray, jf.MainFace.Face, ref centerFlag);
                                            }
                                        }
                                    }

                                    // Plane with the search normal through the middle of the cut
                                    // faces' centers; it is null if GetCenterPlaneOfFaces fails.
                                    Plane planeCrossingCutFacesInCenter =
                                        GetCenterPlaneOfFaces(facesInCut, planePerpendicularToFacesToSearchFor.Normal);
                                    // Only the first cut face is passed to FaceParser for type and
                                    // position.
                                    List<FaceAndReference> tmpFacesInCutForMidlePointCalculation =
                                        new List<FaceAndReference>() {facesInCut.First()};

                                    TextNote.PositionType tempPosition = TextNote.PositionType.None;
                                    List<FaceAndReference> thirdFaces = new List<FaceAndReference>();
                                    try
                                    {
                                        var touchesBottomPlane = false;
                                        try
                                        {
                                            // allJoinedFaces is reused to hold the walk's
                                            // terminators; touchesBottomPlane is true when any of
                                            // them lies on the bottom plane.
                                            allJoinedFaces = facesOnWhichSearchTerminatedJ;
                                            touchesBottomPlane =
                                                allJoinedFaces.Any(x => GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure
                                                    .CutParser
                                                    .Model.ElementPlanes.IsFaceOnPlane(x, planes.Bottom));
                                        }
                                        catch
                                        {
                                        }

                                        // For example, three faces with the walk touching the
                                        // bottom keep the loop center; two faces not touching it,
                                        // or five faces touching it, move the center when
                                        // recalculation is enabled.
                                        if ((facesInCut.Count > 1 && (!(touchesBottomPlane) || facesInCut.Count > 4)) &&
                                            useEaCenterRecalculation)
                                        {
                                            FacesUtilities.GetFaceMinMax(tmpFacesInCutForMidlePointCalculation.Last(),
                                                out var min, out var max);
                                            XYZ trVemMax = tmpFacesInCutForMidlePointCalculation.Last()
                                                .GetNormalNotTransformed();

                                            // A bounded line of length 100 starting at the center
                                            // runs along the first face's untransformed normal.
                                            Line line = LineUtils.NewLineBound(eaCenter,
                                                eaCenter + trVemMax * 100);
                                            Plane aaPlane = PlaneUtils.NewPlane(planePerpendicularToFacesToSearchFor.Normal,
                                                eaCenter);

                                            // The first face's min and max corners are projected
                                            // into the plane through the center, so the lines
                                            // drawn through them below share a plane with the line
                                            // above.
                                            min = ProjectionUtils.PointProjectionOnPlane(aaPlane, min);
                                            max = ProjectionUtils.PointProjectionOnPlane(aaPlane, max);

                                            Line lineMin1 = LineUtils.NewLineUnbound(min,
                                                (planePerpendicularToFacesToSearchFor.XVec));
                                            Line lineMin2 = LineUtils.NewLineUnbound(min,
                                                (planePerpendicularToFacesToSearchFor.YVec));

                                            Line lineMax1 = LineUtils.NewLineUnbound(max,
                                                (planePerpendicularToFacesToSearchFor.XVec));
                                            Line lineMax2 = LineUtils.NewLineUnbound(max,
                                                (planePerpendicularToFacesToSearchFor.YVec));

                                            List<XYZ> list = new List<XYZ>();
                                            // Lines through min and max along XVec and YVec are
                                            // intersected with the line from the center; misses
                                            // come back null and are removed.
                                            list.Add(IntersectionUtils.GetCurvesIntersectionPoint(line, lineMin1));
                                            list.Add(IntersectionUtils.GetCurvesIntersectionPoint(line, lineMin2));
                                            list.Add(IntersectionUtils.GetCurvesIntersectionPoint(line, lineMax1));
                                            list.Add(IntersectionUtils.GetCurvesIntersectionPoint(line, lineMax2));
                                            list.RemoveAll(x => x == null);

                                            XYZ_ByDirectionComparer sortComparer =
                                                new XYZ_ByDirectionComparer(trVemMax, false);
                                            // The hits are ordered by XYZ_ByDirectionComparer
                                            // along the normal, and the first becomes the new
                                            // center; with no hits the loop center stays.
                                            list.Sort(sortComparer);

                                            if (list.Count > 0)
                                            {
                                                eaCenter = list.First();
                                            }
                                        }
                                    }
                                    catch
                                    {
                                    }


                                    // The cut type is taken from FaceParser; the position returned
                                    // here goes into CutInfo, but DetermineCutPosition resets
                                    // Position and rebuilds it.
                                    TypeOfCut typeOfCut = FaceParser.GetCutType(Elem, tmpFacesInCutForMidlePointCalculation,
                                        planePerpendicularToFacesToSearchFor,
                                        Transformation, GeometryOptions, out tempPosition, out thirdFaces,
                                        planeCrossingCutFacesInCenter, useTiejedPlanes: true, eaCenter: eaCenter);


                                    // A V cut whose type is not Opening is demoted to V2, so only
                                    // V openings become StandartCut objects below.
                                    if (cutSubType == CutSubType.V && typeOfCut != TypeOfCut.Opening)
                                    {
                                        cutSubType = CutSubType.V2;
                                    }

                                    CutInfo cutInfo = new CutInfo(TypeOfCut.Cut, tempPosition, cutSubType, typeOfCut,
                                        PositionType.None);
                                    DetermineCutPosition(planePerpendicularToFacesToSearchFor, eaCenter,
                                        planeCrossingCutFacesInCenter, tmpFacesInCutForMidlePointCalculation, cutInfo);

                                    // Faces of cuts with three or more faces leave allFaces, so no
                                    // later walk in this call can add them to another cut;
                                    // two-face cuts leave their faces available.
                                    if (facesInCut.Count >= 3)
                                    {
                                        allFaces.RemoveAll(x => facesInCut.Any(y => y.IsEqualTo(x, Doc)));
                                    }

                                    {
                                        var allowed = IsCutConsideredAsOpening(startFace, facesInCut,
                                            facesOnWhichSearchTerminated, isSlantwise, cutSubType, cutInfo);

                                        if (cutInfo.SubTypeOfCut == TypeOfCut.Opening)
                                        {
                                            cutInfo.OpeningAlternativePosition = OpeningAlternativePosition;
                                        }

                                        // V cuts become a StandartCut built from the start face
                                        // and the second cut face, with depth computed at once;
                                        // other subtypes become a plain Cut.
                                        if (cutSubType == CutSubType.V)
                                        {
                                            StandartCut standartCut = new StandartCut(cutInfo, facesInCut, startFace, facesInCut[1],
                                                isSlantwise);
                                            standartCut.CalculateDepth();

                                            standartCut.IsOpening = allowed;
                                            result.Add(standartCut);
                                        }
                                        else
                                        {
                                            Cut cut = new Cut(cutInfo, facesInCut, isSlantwise,false);
                                            cut.IsOpening = allowed;
                                            result.Add(cut);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// Calls GetCutSubType only for its slantwise output and discards the subtype.
        /// </summary>
        private bool IsCutSlantwise(List<FaceAndReference> facesInCut)
        {
            bool isSlatwise = false;
            GetCutSubType(Pv, facesInCut, Transformation, out isSlatwise);
            return isSlatwise;
        }

        /// <summary>
        /// Decides IsOpening: true only for a non-slantwise V cut of three faces, or of two when
        /// the two-face setting is on, whose StandartCut depth is at least IsOpeningifBiggerThan.
        /// </summary>
        private bool IsCutConsideredAsOpening(FaceAndReference tf, List<FaceAndReference> facesInCut,
            List<FaceAndReference> facesOnWhichSearchTerminated, bool isSlatwise, CutSubType subType, CutInfo ci)
        {
            bool b = false;
            if (!isSlatwise)
            {
                if (subType == CutSubType.V)
                {
                    if (facesInCut.Count == 3 ||
                        (facesInCut.Count == 2 &&
                         GLOBAL_DIMENSION_SETTINGS.STANDART_CUT_AND_FROM_TWO_FACES))
                    {
                        StandartCut stC = new StandartCut(ci, facesInCut, tf, facesInCut[1],
                            isSlatwise);
                        stC.CalculateDepth();
                        if (facesInCut.Count == 2 &&
                            GLOBAL_DIMENSION_SETTINGS.STANDART_CUT_AND_FROM_TWO_FACES)
                        {
                            try
                            {
                                // A second depth uses the walk's first terminator and the first
                                // cut face, and the smaller depth wins; if this throws, for
                                // example with fewer than two terminators, the first depth stays.
                                StandartCut stC1 = new StandartCut(ci, facesInCut, facesOnWhichSearchTerminated[1],
                                    facesInCut[0],
                                    isSlatwise);
                                stC1.CalculateDepth();
                                stC.Depth = Math.Min(stC.Depth, stC1.Depth);
                            }
                            catch
                            {
                            }
                        }

                        // For example, with IsOpeningifBiggerThan 0.5 and depths 0.7 and 0.4, the
                        // minimum 0.4 fails the test and the cut is not an opening.
                        if (stC.Depth >= IsOpeningifBiggerThan)
                        {
                            b = true;
                        }
                    }
                }
            }

            return b;
        }

        /// <summary>
        /// Rebuilds ci.Position from three FaceParser queries along Pv.Left, Pv.Top and Pv.Front.
        /// Each query that returns None is retried with tied planes; a non-None answer is adjusted
        /// by FixPositionType against its axis and ORed in, so a cut can end up with flags from
        /// several axes. The returned cut types are not used.
        /// </summary>
        private void DetermineCutPosition(Plane planePerpendicularToFacesToSearchFor, XYZ eaCenter,
            Plane planeCrossingCutFacesInCenter,
            List<FaceAndReference> tmpFacesInCutForMidlePointCalculation, CutInfo ci)
        {
            ci.Position = PositionType.None;

            PositionType tempPosition = PositionType.None;
            List<FaceAndReference> thirdFaces = new List<FaceAndReference>();
            
            TypeOfCut typeOfCut = FaceParser.GetCutType(Elem, tmpFacesInCutForMidlePointCalculation,
                planePerpendicularToFacesToSearchFor,
                Transformation, GeometryOptions, out tempPosition, out thirdFaces,
                planeCrossingCutFacesInCenter, Pv.Left, useTiejedPlanes: true, eaCenter: eaCenter);
            if (tempPosition == PositionType.None)
            {
                typeOfCut = FaceParser.GetCutType(Elem, tmpFacesInCutForMidlePointCalculation,
                    planePerpendicularToFacesToSearchFor,
                    Transformation, GeometryOptions, out tempPosition, out thirdFaces,
                    planeCrossingCutFacesInCenter, Pv.Left, useTiejedPlanes: true, eaCenter: eaCenter,
                    useTiedPlanes: true);
            }

            if ((tempPosition) != PositionType.None)
            {
                {
                    CutInfo.FixPositionType(ref tempPosition, PositionType.Left);
                    ci.Position = ci.Position | tempPosition;
                }
            }

            typeOfCut =
                FaceParser.GetCutType(Elem, tmpFacesInCutForMidlePointCalculation,
                    planePerpendicularToFacesToSearchFor,
                    Transformation, GeometryOptions, out tempPosition, out thirdFaces,
                    planeCrossingCutFacesInCenter, Pv.Top, useTiejedPlanes: true, eaCenter: eaCenter);
            if (tempPosition == PositionType.None)
            {
                typeOfCut = FaceParser.GetCutType(Elem, tmpFacesInCutForMidlePointCalculation,
                    planePerpendicularToFacesToSearchFor,
                    Transformation, GeometryOptions, out tempPosition, out thirdFaces,
                    planeCrossingCutFacesInCenter, Pv.Top, useTiejedPlanes: true, eaCenter: eaCenter,
                    true);
            }

            if ((tempPosition) != PositionType.None)
            {
                {
                    CutInfo.FixPositionType(ref tempPosition, PositionType.Top);
                    ci.Position = ci.Position | tempPosition;
                }
            }

            // Unlike the Left and Top queries, the first Front query does not pass
            // useTiejedPlanes.
            typeOfCut =
                FaceParser.GetCutType(Elem, tmpFacesInCutForMidlePointCalculation,
                    planePerpendicularToFacesToSearchFor,
                    Transformation, GeometryOptions, out tempPosition, out thirdFaces,
                    planeCrossingCutFacesInCenter, Pv.Front, eaCenter: eaCenter);
            if (tempPosition == PositionType.None)
            {
                typeOfCut = FaceParser.GetCutType(Elem, tmpFacesInCutForMidlePointCalculation,
                    planePerpendicularToFacesToSearchFor,
                    Transformation, GeometryOptions, out tempPosition, out thirdFaces,
                    planeCrossingCutFacesInCenter, Pv.Front, eaCenter: eaCenter, useTiedPlanes: true);
            }

            if ((tempPosition) != PositionType.None)
            {
                {
                    CutInfo.FixPositionType(ref tempPosition, PositionType.Front);
                    ci.Position = ci.Position | tempPosition;
                }
            }
        }


        /// <summary>
        /// Classifies a face group. With three faces, or two when the two-face setting is on, it
        /// returns V when every normal matches one of the six Pv directions and V2 with isSlatwise
        /// set otherwise; for example normals Top, Left and Bottom give V. Any other count returns
        /// V2, with isSlatwise set if any normal is off-axis. An exception returns V2 with the flag
        /// as far as it got.
        /// </summary>
        public static CutSubType GetCutSubType(PositionVectors pv, List<FaceAndReference> faces, Transform t,
            
            out bool isSlatwise)
        {
            isSlatwise = false;

            CutSubType result = CutSubType.V2;
            try
            {
                if (faces.Count == 3 ||
                    (faces.Count == 2 && GLOBAL_DIMENSION_SETTINGS.STANDART_CUT_AND_FROM_TWO_FACES))
                {
                    foreach (var j in faces)
                    {
                        XYZ nor = j.GetNormal();
                        if (!(nor.IsAlmostEqualTo(pv.Top) || nor.IsAlmostEqualTo(pv.Bottom) ||
                              nor.IsAlmostEqualTo(pv.Left) || nor.IsAlmostEqualTo(pv.Right) ||
                              nor.IsAlmostEqualTo(pv.Front) || nor.IsAlmostEqualTo(pv.Back)))
                        {
                            isSlatwise = true;
                            return CutSubType.V2;
                        }
                    }

                    return CutSubType.V;
                }

                foreach (var j in faces)
                {
                    XYZ nor = j.GetNormal();
                    if (!(nor.IsAlmostEqualTo(pv.Top) || nor.IsAlmostEqualTo(pv.Bottom) ||
                          nor.IsAlmostEqualTo(pv.Left) || nor.IsAlmostEqualTo(pv.Right) ||
                          nor.IsAlmostEqualTo(pv.Front) || nor.IsAlmostEqualTo(pv.Back)))
                    {
                        isSlatwise = true;
                    }
                }
            }
            catch
            {
            }

            return result;
        }

        /// <summary>
        /// Returns true for any face unless the planar-only setting is on, in which case only
        /// PlanarFace passes; an exception counts as valid.
        /// </summary>
        private static bool IsFaceValidForInclude(Face f)
        {
            bool b;

            try
            {
                if (GLOBAL_DIMENSION_SETTINGS.INCLUDE_ONLY_PLANARFACES_IN_CUTS)
                {
                    b = f is PlanarFace;
                }
                else
                {
                    b = true;
                }
            }
            catch
            {
                b = true;
            }

            return b;
        }

        /// <summary>
        /// Removes in place every cut that equals an earlier one by CutComparerEq, keeping the
        /// first occurrence. For [A, B, A2] with A2 equal to A, i=2 finds A and removes A2, then
        /// i=1 compares B with A. Walking i downward means a removal never shifts the indices still
        /// to be checked. A null list or null doc does nothing; an exception stops the pass part
        /// way.
        /// </summary>
        public static void DistinctCuts(List<Cut> cutsLeftOpenings, Document doc)
        {
            try
            {
                if (cutsLeftOpenings != null && doc != null)
                    for (int i = cutsLeftOpenings.Count - 1; i >= 1; --i)
                    {
                        for (int i2 = i - 1; i2 >= 0; --i2)
                        {
                            if (CutComparerEq.IsSame(cutsLeftOpenings[i], cutsLeftOpenings[i2], doc))
                            {
                                cutsLeftOpenings.RemoveAt(i);
                                break;
                            }
                        }
                    }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Read by ProceedSearchInCut: when false, each step of the walk follows only the two
        /// largest candidate faces.
        /// </summary>
        public static bool Dangerous_2017_04_20_Change = true;

        /// <summary>
        /// Returns a plane with the given normal through the middle of the axis-aligned box around
        /// the centers of the faces; one face gives a plane through its own center. For centers
        /// (0,0,0), (2,0,0) and (1,4,0) the box runs from (0,0,0) to (2,4,0) and the plane passes
        /// through (1,2,0).
        /// </summary>
        public static Plane GetCenterPlaneOfFaces(List<FaceAndReference> facesInCut
            , XYZ normal)
        {
            try
            {
                List<XYZ> ps = new List<XYZ>();
                foreach (FaceAndReference face in facesInCut)
                {
                    ps.Add(
                        GalvoLio.Geometry.FaceUtils
                            .GetFaceCenter(face.Face));
                }

                if (ps.Count == 1)
                {
                    return PlaneUtils.NewPlane(normal, ps[0]);
                }

                // The Outline starts from the first two centers and grows to hold the rest.
                Outline outline = new Outline(ps[0], ps[1]);
                for (int g = 2; g < ps.Count; g++)
                {
                    outline.AddPoint(ps[g]);
                }

                var mid = PointUtils.GetMiddlePoint(outline.MinimumPoint, outline.MaximumPoint);

                return PlaneUtils.NewPlane(normal, mid);
            }
            catch
            {
            }

            // Reached only after an exception, for example on an empty face list; callers receive
            // null.
            return null;
        }
    }
}
