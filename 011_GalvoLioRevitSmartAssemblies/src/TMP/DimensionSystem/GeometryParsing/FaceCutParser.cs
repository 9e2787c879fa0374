/*
 * Finds the cuts and openings of a framing element from its solid faces. Parse calls
 * CalculateCutsNEW, which runs GetCuts once per side and search plane. GetCuts starts at each face
 * lying on a side and uses ProceedSearchInCut to walk recursively across joined faces until the
 * walk reaches a bounding plane. Each group of faces found this way becomes a Cut or StandartCut;
 * GetCutSubType, DetermineCutPosition and IsCutConsideredAsOpening then set its kind, its position
 * flags and its opening flag. All of these read the inherited Pv, Doc, Transformation and opening
 * threshold, and CalculateCutsNEW sorts the results into the ElementCuts lists.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using GalvoLio.Geometry;
using GalvoLio.Geometry.Comparers;
using GalvoLio.Geometry.DataClasses;
using GalvoLio.Revit.Extentions;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.GeometryParsing;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Faces;
using GalvoLio.Utilities.EnumUtils;
using Autodesk.Revit.DB;
using View = Autodesk.Revit.DB.View;
using TextNote = GalvoLio.WorkshopDrawings.TextNote;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.GeometryParsing;

/// <summary>
/// Parses cuts from a face list passed in directly, rather than from an element, which is why the
/// base constructor receives null as its first argument.
/// </summary>
public class FaceCutParser : ElementBoundingPlanes
{
    private Material mainElementMaterial;
    /// <summary>
    /// Stores the face list reference as AllFaces and applies the opening threshold from settings.
    /// Parse must be called afterwards to produce any cuts.
    /// </summary>
    public FaceCutParser(System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> solidFaces, Material mainElementMaterial, View v,
        GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig.SmartAssembliesSettingsVM settings, Transform assemblyTransform = null, bool ShowErrorIfNoSolid = false)
        : base(null, v, assemblyTransform, ShowErrorIfNoSolid)
    {
        // This is a static flag, so material filtering stays off for every later FacesUtilities
        // call, not only for this parser.
        FacesUtilities.FILTER_BY_MATERIAL = false;
        SetSettings(settings.CutIsOpeningIfBiggerThen);
        AllFaces = solidFaces;
        this.mainElementMaterial = mainElementMaterial;
    }

    /// <summary>
    /// Applies the settings again, so a settings object passed here replaces the threshold given to
    /// the constructor. Any exception during the cut search is swallowed. Depth and edge joins are
    /// still calculated over whatever lists had been filled before the failure.
    /// </summary>
    public ElementCuts Parse(View v,GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig.SmartAssembliesSettingsVM settings)
    {
        SetSettings(settings.CutIsOpeningIfBiggerThen);
        ElementCuts result = new ElementCuts();
        try
        {
            // Builds planes through the origin whose normals are the element's front and right
            // directions, taken from the inherited position vectors.
            Plane planePerpendicularToFacesToSearchForFront = GalvoLio.Geometry.PlaneUtils.NewPlane(Pv.Front, Autodesk.Revit.DB.XYZ.Zero);
            Plane testPlaneFace = GalvoLio.Geometry.PlaneUtils.NewPlane(Pv.Right, Autodesk.Revit.DB.XYZ.Zero);
            // Later steps read Transformation, so a missing assembly transform falls back to
            // identity here.
            if (Transformation == null) { Transformation = Transform.Identity; }
            CalculateCutsNEW(ref result, planePerpendicularToFacesToSearchForFront, testPlaneFace);
        }
        catch
        {
        }
        // These run even when the cut search above threw, so they must cope with partly filled
        // lists.
        result.CalculateDepth();
        result.CalculateEdgeJoins();
        return result;
    }

    /// <summary>
    /// Fills result with side cuts and openings in a fixed order. Side cuts are found first and
    /// partitioned by position flag, then front/back, left/right, top and bottom openings. Last,
    /// every cut flagged as an opening is moved into OpeningsAndSideHolesFront. The returned list
    /// is never filled; callers read the cuts from result.
    /// </summary>
    private System.Collections.Generic.List<Cut> CalculateCutsNEW(ref ElementCuts result, Plane testPlane, Plane testPlaneSides)
    {
        GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.GeometryParsing.ElementBoundingFaces ebfc;
        // ebfc receives the faces lying on each of the six bounding sides. These are the start
        // faces for every GetCuts call below.
        ElementPlanes planes = GetBoundingPlanes(out ebfc);
        // Only joined faces whose normals lie in this plane are followed. With the front direction
        // as normal, the side walks follow faces seen edge-on in the front view.
        Plane planePerpendicularToFacesToSearchFor = GalvoLio.Geometry.PlaneUtils.NewPlane(Pv.Front, Autodesk.Revit.DB.XYZ.Zero);
        result.planes = planes;
        // Shallow copy of AllFaces, shared by all GetCuts calls in this method.
        var allFaces = AllFaces.Select(x => x).ToList();
        var resultList = new System.Collections.Generic.List<Cut>();

        // Each ElementPlanes set lists the planes on which a walk stops. This first set holds
        // left, right, top and bottom but not front or back, despite its name.
        ElementPlanes planesTopBottom = new ElementPlanes(planes.Left, planes.Right, planes.Top, planes.Bottom, null, null);
        ElementPlanes planesTopBottomFrontBack = new ElementPlanes(null, null, planes.Top, planes.Bottom, planes.Front, planes.Back);
        ElementPlanes planesLeftRightFrontBack = new ElementPlanes(planes.Left, planes.Right, null, null, planes.Front, planes.Back);

       
        // Static document reference set before any GetCuts call, so FacesUtilities methods can use
        // it.
        FacesUtilities.DOCUMENT = Doc;
        // Side cuts are searched from the faces on each of the four sides. A side hole found here
        // gets Front|Back as its alternative position. Only the bottom search passes true as the
        // last argument.
        result.CutsTop = GetCuts(planePerpendicularToFacesToSearchFor, planesTopBottom, ebfc.TopFaces, allFaces, TextNote.PositionType.Top, TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Top, false);
        result.CutsBottom = GetCuts(planePerpendicularToFacesToSearchFor, planesTopBottom, ebfc.BottomFaces, allFaces, TextNote.PositionType.Bottom, TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Bottom, true);
        result.CutsLeft = GetCuts(planePerpendicularToFacesToSearchFor, planesTopBottom, ebfc.LeftFaces, allFaces, TextNote.PositionType.Left, TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Left, false);
        result.CutsRight = GetCuts(planePerpendicularToFacesToSearchFor, planesTopBottom, ebfc.RightFaces, allFaces, TextNote.PositionType.Right, TextNote.PositionType.Front | TextNote.PositionType.Back, Pv.Right, false);
        try
        {
            // When the bottom faces yield no cuts, left and right cuts tagged Bottom are copied
            // in. These are the same Cut objects. They are then removed from the left/right lists
            // by the filters further down, which in effect moves them.
            if (result.CutsBottom.Count == 0)
            {
                result.CutsBottom.AddRange(result.CutsLeft.FindAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Bottom)));
                result.CutsBottom.AddRange(result.CutsRight.FindAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Bottom)));
            }
        }
        catch { }
        // Each side list is deduplicated twice, in the same order. DisteinctCuts keeps the
        // earliest of any matching cuts.
        DisteinctCuts(result.CutsTop, Doc);
        DisteinctCuts(result.CutsBottom, Doc);
        DisteinctCuts(result.CutsLeft, Doc);
        DisteinctCuts(result.CutsRight, Doc);
        DisteinctCuts(result.CutsTop, Doc);
        DisteinctCuts(result.CutsBottom, Doc);
        DisteinctCuts(result.CutsLeft, Doc);
        DisteinctCuts(result.CutsRight, Doc);
        // Partitions by position flag. Left/right lists lose every cut tagged Top or Bottom,
        // top/bottom lists keep only cuts tagged Top or Bottom, and left/right lists keep only
        // cuts tagged Left or Right. For example, a Left|Bottom cut leaves CutsLeft but stays in
        // CutsBottom if it was copied there above.
        result.CutsLeft.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Top) || x.Info.Position.HasFlag(TextNote.PositionType.Bottom));
        result.CutsRight.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Top) || x.Info.Position.HasFlag(TextNote.PositionType.Bottom));
        result.CutsTop.RemoveAll(x => !x.Info.Position.HasFlag(TextNote.PositionType.Top) && !x.Info.Position.HasFlag(TextNote.PositionType.Bottom));
        result.CutsBottom.RemoveAll(x => !x.Info.Position.HasFlag(TextNote.PositionType.Top) && !x.Info.Position.HasFlag(TextNote.PositionType.Bottom));
        result.CutsLeft.RemoveAll(x => !x.Info.Position.HasFlag(TextNote.PositionType.Left) && !x.Info.Position.HasFlag(TextNote.PositionType.Right));
        result.CutsRight.RemoveAll(x => !x.Info.Position.HasFlag(TextNote.PositionType.Left) && !x.Info.Position.HasFlag(TextNote.PositionType.Right));
        // Set only when the front search across the left plane finds cuts. It decides further down
        // whether top openings keep multi-flag cuts.
        bool atLeastOneLeftOrRightInTopOrBottom = false;




        // Front and back openings are searched only when the element has faces on the front or
        // back side.
        if (ebfc.FrontFaces.Count > 0 || ebfc.BackFaces.Count > 0)
        {
            // Searches first across the top plane, with walks stopping at left, right, front and
            // back. Cuts tagged Top or Bottom are dropped, and a second search across the left
            // plane, stopping at top, bottom, front and back, supplies those instead.
            result.CutsFrontOpenings = GetCuts(planes.Top.Plane, planesLeftRightFrontBack, ebfc.FrontFaces, allFaces, TextNote.PositionType.Front, TextNote.PositionType.Front | TextNote.PositionType.Top | TextNote.PositionType.Bottom);
            result.CutsBackOpenings = GetCuts(planes.Top.Plane, planesLeftRightFrontBack, ebfc.BackFaces, allFaces, TextNote.PositionType.Back, TextNote.PositionType.Back | TextNote.PositionType.Top | TextNote.PositionType.Bottom);

            result.CutsFrontOpenings.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Bottom) || x.Info.Position.HasFlag(TextNote.PositionType.Top));
            result.CutsBackOpenings.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Bottom) || x.Info.Position.HasFlag(TextNote.PositionType.Top));

            var cutsTmp = GetCuts(planes.Left.Plane, planesTopBottomFrontBack, ebfc.FrontFaces, allFaces, TextNote.PositionType.Front, TextNote.PositionType.Front | TextNote.PositionType.Left | TextNote.PositionType.Right);
            result.CutsFrontOpenings.AddRange(cutsTmp);
            // Only the front result sets the flag; the back search below does not affect it.
            if (cutsTmp.Count > 0) { atLeastOneLeftOrRightInTopOrBottom = true; }
            cutsTmp = GetCuts(planes.Left.Plane, planesTopBottomFrontBack, ebfc.BackFaces, allFaces, TextNote.PositionType.Back, TextNote.PositionType.Back | TextNote.PositionType.Left | TextNote.PositionType.Right);
            result.CutsBackOpenings.AddRange(cutsTmp);

            // Same double deduplication as for the side lists, applied to the merged front and
            // back opening lists.
            DisteinctCuts(result.CutsFrontOpenings, Doc);
            DisteinctCuts(result.CutsBackOpenings, Doc);
            DisteinctCuts(result.CutsFrontOpenings, Doc);
            DisteinctCuts(result.CutsBackOpenings, Doc);
            try
            {
                // A front opening also tagged Back has Front cleared and Back set in its
                // alternative position. For example, Front|Top becomes Back|Top.
                result.CutsFrontOpenings.FindAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Back)).ForEach(y => y.Info.OpeningAlternativePosition = (y.Info.OpeningAlternativePosition & ~TextNote.PositionType.Front) | TextNote.PositionType.Back);
            }
            catch { }
            try
            {
                // Mirror of the step above: back openings also tagged Front have Back swapped for
                // Front in their alternative position.
                result.CutsBackOpenings.FindAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Front)).ForEach(y => y.Info.OpeningAlternativePosition = (y.Info.OpeningAlternativePosition & ~TextNote.PositionType.Back) | TextNote.PositionType.Front);
            }
            catch { }
        }
        // Left and right openings are searched across the top plane. Any tagged Front or Back are
        // then discarded.
        result.CutsLeftOpenings = GetCuts(planes.Top.Plane, planesLeftRightFrontBack, ebfc.LeftFaces, allFaces, TextNote.PositionType.Left, TextNote.PositionType.Left | TextNote.PositionType.Top | TextNote.PositionType.Bottom);
        result.CutsRightOpenings = GetCuts(planes.Top.Plane, planesLeftRightFrontBack, ebfc.RightFaces, allFaces, TextNote.PositionType.Right, TextNote.PositionType.Right | TextNote.PositionType.Top | TextNote.PositionType.Bottom);
        result.CutsLeftOpenings.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Front) || x.Info.Position.HasFlag(TextNote.PositionType.Back));
        result.CutsRightOpenings.RemoveAll(x => x.Info.Position.HasFlag(TextNote.PositionType.Front) || x.Info.Position.HasFlag(TextNote.PositionType.Back));
        // Created fresh here, so these two lists exist even if the search inside the following try
        // fails.
        result.CutsTopOpenings = new System.Collections.Generic.List<Cut>();
        result.CutsBottomOpenings = new System.Collections.Generic.List<Cut>();
        try
        {
            // Bottom openings keep only cuts whose position has exactly one flag. For example,
            // Bottom alone is kept but Bottom|Left is dropped.
            var cutsTmp = GetCuts(planes.Left.Plane, planesTopBottomFrontBack, ebfc.BottomFaces, allFaces, TextNote.PositionType.Bottom, TextNote.PositionType.Top | TextNote.PositionType.Bottom);
            result.CutsBottomOpenings.AddRange(cutsTmp.FindAll(x => x.Info.Position.GetIndividualFlags().Count() == 1));
            // Top openings are searched from the top faces, with Left|Right as the alternative
            // position for side holes.
            cutsTmp = GetCuts(planes.Left.Plane, planesTopBottomFrontBack, ebfc.TopFaces, allFaces, TextNote.PositionType.Top, TextNote.PositionType.Left | TextNote.PositionType.Right);
            // When no front cut came from the left-plane search, every top cut is kept and gains
            // Front or Back in its alternative position, copied from its position. Front is chosen
            // when both flags are present.
            if (!atLeastOneLeftOrRightInTopOrBottom)
            {
                try
                {
                    foreach (var c in cutsTmp)
                    {
                        if (c.Info.Position.Has(TextNote.PositionType.Front)) { c.Info.OpeningAlternativePosition = c.Info.OpeningAlternativePosition | TextNote.PositionType.Front; }
                        else if (c.Info.Position.Has(TextNote.PositionType.Back)) { c.Info.OpeningAlternativePosition = c.Info.OpeningAlternativePosition | TextNote.PositionType.Back; }
                    }
                }
                catch { }
                result.CutsTopOpenings.AddRange(cutsTmp);
            }
            else
            {
                // Otherwise, top openings are limited to single-flag cuts, as for the bottom.
                result.CutsTopOpenings.AddRange(cutsTmp.FindAll(x => x.Info.Position.GetIndividualFlags().Count() == 1));
            }
        }
        catch { }


        // Opening lists keep only cuts whose sub type includes SideHole.
        result.CutsFrontOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.SideHole));
        result.CutsBackOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.SideHole));
        result.CutsLeftOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.SideHole));
        result.CutsRightOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.SideHole));
        result.CutsTopOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.SideHole));
        result.CutsBottomOpenings.RemoveAll(x => !x.Info.SubTypeOfCut.Has(TypeOfCut.SideHole));
        // Opening cuts are collected from all ten lists before being removed from them, so they
        // are not lost. Each is then recorded as a ClosedFaceLoop.
        var cutsForUpdateOpeningFlag = new System.Collections.Generic.List<Cut>();
        cutsForUpdateOpeningFlag.AddRange(result.CutsBottom.FindAll(x => x.IsOpening));
        cutsForUpdateOpeningFlag.AddRange(result.CutsTop.FindAll(x => x.IsOpening));
        cutsForUpdateOpeningFlag.AddRange(result.CutsLeft.FindAll(x => x.IsOpening));
        cutsForUpdateOpeningFlag.AddRange(result.CutsRight.FindAll(x => x.IsOpening));
        cutsForUpdateOpeningFlag.AddRange(result.CutsBackOpenings.FindAll(x => x.IsOpening));
        cutsForUpdateOpeningFlag.AddRange(result.CutsFrontOpenings.FindAll(x => x.IsOpening));
        cutsForUpdateOpeningFlag.AddRange(result.CutsBottomOpenings.FindAll(x => x.IsOpening));
        cutsForUpdateOpeningFlag.AddRange(result.CutsLeftOpenings.FindAll(x => x.IsOpening));
        cutsForUpdateOpeningFlag.AddRange(result.CutsRightOpenings.FindAll(x => x.IsOpening));
        cutsForUpdateOpeningFlag.AddRange(result.CutsTopOpenings.FindAll(x => x.IsOpening));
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
        foreach (var cutForUpdateOpeningFlag in cutsForUpdateOpeningFlag)
        {
            // Every opening, whatever side it came from, goes into the front collection. It uses
            // the transform of its first face and the SideHole type. FacesInCut is never empty
            // here, because GetCuts builds cuts only from non-empty face lists.
            result.OpeningsAndSideHolesFront.Add(new ClosedFaceLoop(cutForUpdateOpeningFlag.FacesInCut.ToList(), false, cutForUpdateOpeningFlag.FacesInCut[0].T, TypeOfCut.SideHole, cutForUpdateOpeningFlag.Info.Position, cutForUpdateOpeningFlag.Info, new List<FaceAndReference>()));
        }
        return resultList;
    }

    /// <summary>
    /// Depth-first walk from currentFace. Joined faces are added to currentFacesInCut until they
    /// lie on one of the stopping planes, and those faces are recorded in the two terminated lists.
    /// The method always returns false; its result is the lists it fills. Exceptions are swallowed,
    /// leaving the lists as built so far.
    /// </summary>
    private static bool ProceedSearchInCut(System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> allFaces, GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model.JoinedFaceInfo currentFace, Plane planePerpendicularToFacesToSearchFor, ElementPlanes planes, System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> currentFacesInCut,
       System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> facesOnWhichSearchTerminated,
        Transform t,Document doc, List<JoinedFaceInfo> facesOnWhichSearchTerminatedJ)
    {
        try
        {
            var joinedFaces = FacesUtilities.GetAllJoinedFaces(currentFace, doc);
            // Restricts the walk to faces still in the pool. GetCuts removes faces of cuts with
            // three or more faces from that pool.
            joinedFaces = joinedFaces.FindAll(x => allFaces.Any(y => y.IsEqualTo(x.JoinedFace, doc)));
            // A normal that is unchanged when projected onto the plane lies in the plane. For
            // example, with a front-facing plane normal, a face whose normal is the top direction
            // is kept, while a front-facing face projects to zero and is dropped.
            joinedFaces = joinedFaces.FindAll(x => GalvoLio.Geometry.VectorUtils.GetVectorOnPlane(x.JoinedFace.GetNormal(), planePerpendicularToFacesToSearchFor).IsAlmostEqualTo(x.JoinedFace.GetNormal()));
            // Skipping faces already in the cut, and the face the walk came from, keeps the
            // recursion from revisiting them.
            joinedFaces = joinedFaces.FindAll(x => !currentFacesInCut.Any(y => y.Face == x.JoinedFace.Face));
            joinedFaces = joinedFaces.FindAll(x => x.JoinedFace.Face != currentFace.MainFace?.Face);
            // Only the two largest joined faces by area are followed. For example, areas 5, 3 and
            // 1 leave 5 and 3.
            joinedFaces = joinedFaces.OrderByDescending(x => x.JoinedFace.Face.Area).ToList();
            if (joinedFaces.Count > 2)
            {
                if (joinedFaces.Count > 2) { joinedFaces.RemoveRange(2, joinedFaces.Count - 2); }
            }
            foreach (var joinedFace in joinedFaces)
            {
                var innerJoinedFace = joinedFace;
                // A face on a stopping plane ends this branch and is recorded once, with
                // duplicates detected through IsEqualTo.
                if (planes.IsFaceOnAnyPlane(innerJoinedFace, TextNote.PositionType.None))
                {
                    if (!facesOnWhichSearchTerminated.Any(x => x.IsEqualTo(innerJoinedFace.JoinedFace,doc)))
                    {
                        facesOnWhichSearchTerminated.Add(innerJoinedFace.JoinedFace);
                        facesOnWhichSearchTerminatedJ.Add(innerJoinedFace);
                    }
                }
                else {
                    // A face rejected here is not added to the cut, but the walk still continues
                    // through it.
                    if (IsFaceValidForInclude(innerJoinedFace.JoinedFace.Face))
                        currentFacesInCut.Add(innerJoinedFace.JoinedFace);
                    ProceedSearchInCut(allFaces, innerJoinedFace, planePerpendicularToFacesToSearchFor, planes, currentFacesInCut, facesOnWhichSearchTerminated, t,doc, facesOnWhichSearchTerminatedJ );
                }
            }
        }
        catch
        {

        }


        return false;
    }
    /// <summary>
    /// For each start face, follows each qualifying joined face with ProceedSearchInCut. A cut is
    /// built when the walk collects two or more faces, or a single slanted one. The position, sub
    /// type and opening flag come from the helpers below. Any exception ends the whole loop and
    /// returns the cuts built so far.
    /// </summary>
    private System.Collections.Generic.List<Cut> GetCuts(Plane planePerpendicularToFacesToSearchFor, ElementPlanes planes, System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> searchBeginFromFaces,
                System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> allPlanarFacess, TextNote.PositionType searchPositionType, TextNote.PositionType OpeningAlternativePosition,Autodesk.Revit.DB.XYZ tmpSearchDirection = null, bool parsingBottom = false)
    {
        System.Collections.Generic.List<Cut> result = new System.Collections.Generic.List<Cut>();
        // Local copy of the pool. Faces of accepted cuts are removed from it, and the caller's
        // list is left untouched.
        var allFaces = new System.Collections.Generic.List<FaceAndReference>(allPlanarFacess);
        // Shared by reference across every GetEdgeArrayCenter call in this method; it is not reset
        // per cut.
        bool edgeArraySlantwise = false;
        try
        {
            var t = Transformation;
            foreach (var f in searchBeginFromFaces)
            {
                var face = f;
                List<JoinedFaceInfo> joinedFaces = FacesUtilities.GetAllJoinedFaces(face, Doc);
                if (joinedFaces.Count > 0)
                {
                    System.Collections.Generic.List<GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model.JoinedFaceInfo> joinedFacesTmp = new System.Collections.Generic.List<GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model.JoinedFaceInfo>();
                    joinedFaces.ForEach(x => joinedFacesTmp.Add(x));
                    joinedFacesTmp.RemoveAll(x => !GalvoLio.Geometry.VectorUtils.GetVectorOnPlane(x.JoinedFace.GetNormal(), planePerpendicularToFacesToSearchFor).IsAlmostEqualTo(x.JoinedFace.GetNormal()));
                    // Joined faces that are themselves start faces on this side are not treated as
                    // cut faces.
                    joinedFacesTmp.RemoveAll(x => searchBeginFromFaces.Any(y => y.Face == x.JoinedFace.Face));
                    // Trimming to the two largest joined faces happens only when the
                    // CUT_CHANGES_02_26 setting is off and the start face has an edge.
                    if (joinedFacesTmp.Count > 2)
                    {
                        if (!GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.GLOBAL_DIMENSION_SETTINGS.CUT_CHANGES_02_26)
                        {
                        if (face.Edge != null)
                        {
                            joinedFacesTmp = joinedFacesTmp.OrderByDescending(x => x.JoinedFace.Face.Area).ToList();
                            joinedFacesTmp.RemoveRange(2, joinedFacesTmp.Count - 2);
                        }
                        }
                    }
                    if (joinedFacesTmp.Count > 0)
                    {


                        foreach (var jf in joinedFacesTmp)
                        {
                            {
                                // Edge0 is set from the first joined face on every pass, not from
                                // the current one.
                                face.Edge0 = joinedFacesTmp[0].EdgeJoin.Edge;
                                var facesInCut = new System.Collections.Generic.List<FaceAndReference>();
                                if (face.Edge != null)
                                {
                                    // Does Faces have to be perpendicular to cut Face
                                    if (!GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.GLOBAL_DIMENSION_SETTINGS.CUT_CHANGES_02_26)
                                    {
                                    // The start face joins the cut when its edge, projected into
                                    // the search plane, is parallel to neither plane axis, in
                                    // either sign, i.e. the edge is slanted in the view. This
                                    // check runs only while CUT_CHANGES_02_26 is off.
                                    var edgeDir = face.Edge.GetVector(face.T);  
                                    var tmpVector = GalvoLio.Geometry.VectorUtils.GetVectorOnPlane(edgeDir, planePerpendicularToFacesToSearchFor);
                                    if (!GalvoLio.Geometry.VectorUtils.IsVectorsEqualAnySide(tmpVector, planePerpendicularToFacesToSearchFor.XVec) && !GalvoLio.Geometry.VectorUtils.IsVectorsEqualAnySide(tmpVector, planePerpendicularToFacesToSearchFor.YVec)) 
                                    { facesInCut.Add(face); } }
                                }
                                var searchInList = new System.Collections.Generic.List<FaceAndReference>();
                                var searchInListJ = new System.Collections.Generic.List<JoinedFaceInfo>();
                                // A joined face on a stopping plane is not walked. It can still
                                // yield a cut if the start face was added above.
                                bool isInPlanes = planes.IsFaceOnAnyPlane(jf, searchPositionType);
                                if (!isInPlanes)
                                {
                                    if (IsFaceValidForInclude(jf.JoinedFace.Face))
                                    { if (allFaces.Any(x => x.IsEqualTo(jf.JoinedFace,Doc))) { facesInCut.Add(jf.JoinedFace); } }
                                    // The start face is always first in the terminated list.
                                    // IsCutConsideredAsOpening therefore reads index 1 as the
                                    // other end of the walk.
                                    searchInList.Add(face);
                                    searchInListJ.Add(jf);
                                    var resTmp = ProceedSearchInCut(allFaces, jf, planePerpendicularToFacesToSearchFor, planes, facesInCut, searchInList, t, Doc,searchInListJ);
                                }


                                if (facesInCut.Count > 0)
                                {

                                    // A single face counts only when it is slanted. Two or more
                                    // faces always qualify.
                                    var isSlatwise = IsCutSlantwise(facesInCut);
                                    var isSlatwiseInternal = facesInCut.Count == 1 && isSlatwise;

                                    if (facesInCut.Count >= 2 || isSlatwiseInternal)
                                    {
                                        // Overwrites isSlatwise with the result computed for the
                                        // final face list.
                                        CutSubType subType = GetCutSubType(Pv, facesInCut,Transformation, out isSlatwise);
                                        // The cut center comes from the first edge loop of the
                                        // joined face. When that face sits on a stopping plane and
                                        // the cut has one face, the main face's loop is used
                                        // instead.
                                        var edgeArray = FacesUtilities.GetNeededLoops(jf)[0];
                                        var edgeArrayCenter = EdgeUtils.GetEdgeArrayCenter(edgeArray, jf.JoinedFace.Face, ref edgeArraySlantwise);
                                        if (isInPlanes && facesInCut.Count == 1)
                                        {
                                            edgeArray = FacesUtilities.GetNeededLoopsMainFace(jf)[0];
                                            edgeArrayCenter = EdgeUtils.GetEdgeArrayCenter(edgeArray, jf.MainFace.Face, ref edgeArraySlantwise);
                                        }

                                        // Plane through the middle of the cut faces' centers, with
                                        // the search plane's normal.
                                        var planeCrossingCutFacesInCenter = GetCenterPlaneOfFaces(facesInCut, planePerpendicularToFacesToSearchFor.Normal);
                                        // Only the first cut face is used for the midpoint and for
                                        // the type and position checks.
                                        var tmpFacesInCutForMidlePointCalculation = new System.Collections.Generic.List<FaceAndReference> { facesInCut.First() };
                                        var pos = TextNote.PositionType.None;
                                        System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> listMiddleFaces = new System.Collections.Generic.List<FaceAndReference>();

                                        try
                                        {
                                            bool facesOnWhichSearchTerminatedOnBottom = false;
                                            try
                                            {
                                                // Detects whether the walk ended on the bottom
                                                // plane. If this check fails, false is assumed.
                                                facesOnWhichSearchTerminatedOnBottom = searchInListJ.Any(x => ElementPlanes.IsFaceOnPlane(x,planes.Bottom));
                                            }
                                            catch
                                            {


                                            }   
                                            // The center is refined when there is more than one
                                            // face and either the walk did not end at the bottom
                                            // or the cut has more than four faces.
                                            if (facesInCut.Count > 1 && (!facesOnWhichSearchTerminatedOnBottom || facesInCut.Count > 4))
                                            {
                                                // The first face's min and max points are projected
                                                // onto a plane through the center. Lines along the
                                                // plane's X and Y axes are drawn through both points
                                                // and intersected with a line from the center along
                                                // the face normal. The intersections are ordered
                                                // with XYZ_ByDirectionComparer along that normal,
                                                // and the first becomes the new center. With no
                                                // intersections, the center stays unchanged.
                                                FacesUtilities.GetFaceMinMax(tmpFacesInCutForMidlePointCalculation.Last(), out Autodesk.Revit.DB.XYZ A, out Autodesk.Revit.DB.XYZ B);
                                                var normalCut = tmpFacesInCutForMidlePointCalculation.Last().GetNormalNotTransformed();

                                                var lineCutCenter = LineUtils.NewLineBound(edgeArrayCenter, edgeArrayCenter + normalCut * 100);
                                                var planeCut = PlaneUtils.NewPlane(planePerpendicularToFacesToSearchFor.Normal, edgeArrayCenter);
                                                A = ProjectionUtils.PointProjectionOnPlane(planeCut, A);
                                                B = ProjectionUtils.PointProjectionOnPlane(planeCut, B);
                                                var xA = LineUtils.NewLineUnbound(A, planePerpendicularToFacesToSearchFor.XVec);
                                                var yA = LineUtils.NewLineUnbound(A, planePerpendicularToFacesToSearchFor.YVec);
                                                var xB = LineUtils.NewLineUnbound(B, planePerpendicularToFacesToSearchFor.XVec);
                                                var yB = LineUtils.NewLineUnbound(B, planePerpendicularToFacesToSearchFor.YVec);
                                                var intersectionsMinMaxProjection = new System.Collections.Generic.List<Autodesk.Revit.DB.XYZ>();
                                                intersectionsMinMaxProjection.Add(IntersectionUtils.GetCurvesIntersectionPoint(lineCutCenter, xA));
                                                intersectionsMinMaxProjection.Add(IntersectionUtils.GetCurvesIntersectionPoint(lineCutCenter, yA));
                                                intersectionsMinMaxProjection.Add(IntersectionUtils.GetCurvesIntersectionPoint(lineCutCenter, xB));
                                                intersectionsMinMaxProjection.Add(IntersectionUtils.GetCurvesIntersectionPoint(lineCutCenter, yB));
                                                intersectionsMinMaxProjection.RemoveAll(x => x == null);
                                                var sorter = new XYZ_ByDirectionComparer(normalCut, false);
                                                intersectionsMinMaxProjection.Sort(sorter);
                                                if (intersectionsMinMaxProjection.Count > 0)
                                                {
                                                    edgeArrayCenter = intersectionsMinMaxProjection.First();
                                                }

                                            }
                                        }
                                        catch { }



                                        // Classifies the cut with no direction vector. pos and
                                        // listMiddleFaces are filled by reference.
                                        var typeOfCut = FaceParser.GetCutType(Doc, AllFaces, tmpFacesInCutForMidlePointCalculation, planePerpendicularToFacesToSearchFor, Transformation, GeometryOptions, ref pos, ref listMiddleFaces, planeCrossingCutFacesInCenter, null, true, edgeArrayCenter, false);
                                        // A cut that looked standard stays standard only if the
                                        // classifier calls it a side hole.
                                        if (subType == CutSubType.Standart && typeOfCut != TypeOfCut.SideHole) { subType = CutSubType.Nonstandart; }
                                        var ci = new CutInfo(TypeOfCut.Cut, pos, subType, typeOfCut, TextNote.PositionType.None);
                                        // Replaces the position in ci with flags computed along
                                        // three directions.
                                        DetermineCutPosition(planePerpendicularToFacesToSearchFor, edgeArrayCenter, planeCrossingCutFacesInCenter, tmpFacesInCutForMidlePointCalculation, ci);
                                        if (facesInCut.Count >= 3)
                                        {
                                            // Removing these faces from the local pool stops later
                                            // walks from other start faces rebuilding the same
                                            // cut.
                                            allFaces.RemoveAll(x => facesInCut.Any(y => y.IsEqualTo(x, Doc)));
                                        }


                                        var isCutConsideredAsOpening = IsCutConsideredAsOpening(face, facesInCut, searchInList, isSlatwise, subType, ci);

                                        // Only side holes get the alternative position passed in
                                        // by the caller.
                                        if (ci.SubTypeOfCut == TypeOfCut.SideHole)
                                        {
                                            ci.OpeningAlternativePosition = OpeningAlternativePosition;
                                        }


                                        if (subType == CutSubType.Standart)
                                        {
                                            // Standart requires two or three faces, so
                                            // facesInCut[1] exists. The start face and the second
                                            // cut face define the depth.
                                            var sc = new StandartCut(ci, facesInCut, face, facesInCut[1], isSlatwise);

                                            sc.CalculateDepth();
                                            sc.IsOpening = isCutConsideredAsOpening;
                                            result.Add(sc);
                                        }
                                        else
                                        {
                                            var c = new Cut(ci, facesInCut, isSlatwise);
                                            c.IsOpening = isCutConsideredAsOpening;
                                            result.Add(c);
                                        }
                                    }
                                }

                            }

                        }
                    }
                }
            }
        }
        catch { }
        return result;
    }


    /// <summary>
    /// Runs GetCutSubType only for its slanted flag and ignores the sub type.
    /// </summary>
    private bool IsCutSlantwise(System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> facesInCut)
    {
        bool isSlatwise = false;
        GetCutSubType(Pv, facesInCut, Transformation, out isSlatwise);
        return isSlatwise;
    }

    /// <summary>
    /// Only a non-slanted standard cut with three faces, or two faces when
    /// STANDART_CUT_AND_FROM_TWO_FACES is set, can be an opening. It is one when its depth reaches
    /// the inherited threshold. With two faces a second depth is measured from the other end of the
    /// walk and the smaller one is used; for example, depths 40 and 25 against a threshold of 30
    /// give 25, so it is not an opening.
    /// </summary>
    private bool IsCutConsideredAsOpening(GalvoLio.Geometry.DataClasses.FaceAndReference tf, System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> facesInCut, System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> facesOnWhichSearchTerminated, bool isSlatwise, CutSubType subType, CutInfo ci)
    {
        bool isOpening = false;
        if (!isSlatwise)
        {
            if (subType == CutSubType.Standart)
            {
                if (facesInCut.Count == 3 || (facesInCut.Count == 2 && GLOBAL_DIMENSION_SETTINGS.STANDART_CUT_AND_FROM_TWO_FACES))
                {
                    var sc = new StandartCut(ci, facesInCut, tf, facesInCut[1], isSlatwise);
                    sc.CalculateDepth();
                    if (facesInCut.Count == 2 && GLOBAL_DIMENSION_SETTINGS.STANDART_CUT_AND_FROM_TWO_FACES)
                    {
                        try
                        {
                            // Needs a second terminated face. If there is none, the exception is
                            // swallowed and the first depth stands.
                            var sc2 = new StandartCut(ci, facesInCut, facesOnWhichSearchTerminated[1], facesInCut[0], isSlatwise);
                            sc2.CalculateDepth();
                            sc.Depth = Math.Min(sc.Depth, sc2.Depth);
                        }
                        catch { }
                    }
                    if (sc.Depth >= IsOpeningifBiggerThan) isOpening = true;
                }
            }
        }
        return isOpening;
    }

    /// <summary>
    /// Calls the classifier three times, along the left, top and front directions. Each found
    /// position is normalised with FixPositionType against that axis and OR-ed into ci.Position,
    /// which starts at None. pos and listMiddleFaces are not reset between the calls, so each call
    /// receives the previous call's values.
    /// </summary>
    private void DetermineCutPosition(Plane planePerpendicularToFacesToSearchFor, Autodesk.Revit.DB.XYZ eaCenter, Plane planeCrossingCutFacesInCenter, System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> tmpFacesInCutForMidlePointCalculation, CutInfo ci)
    {
        var newpv = Pv;
        ci.Position = TextNote.PositionType.None;
        TextNote.PositionType pos = TextNote.PositionType.None;
        System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> listMiddleFaces = new System.Collections.Generic.List<FaceAndReference>();
        var forceIsSlantwise = true;
        var type = FaceParser.GetCutType(Doc, AllFaces, tmpFacesInCutForMidlePointCalculation, planePerpendicularToFacesToSearchFor, Transformation, GeometryOptions, ref pos, ref listMiddleFaces, planeCrossingCutFacesInCenter, newpv.Left, true, eaCenter, forceIsSlantwise);
        if (pos != TextNote.PositionType.None)
        {
            CutInfo.FixPositionType(ref pos, TextNote.PositionType.Left);
            ci.Position = ci.Position | pos;

        }

        type = FaceParser.GetCutType(Doc, AllFaces, tmpFacesInCutForMidlePointCalculation, planePerpendicularToFacesToSearchFor, Transformation, GeometryOptions, ref pos, ref listMiddleFaces, planeCrossingCutFacesInCenter, newpv.Top, true, eaCenter, forceIsSlantwise);
        if (pos != TextNote.PositionType.None)
        {
            CutInfo.FixPositionType(ref pos, TextNote.PositionType.Top);
            ci.Position = ci.Position | pos;

        }
        type = FaceParser.GetCutType(Doc, AllFaces, tmpFacesInCutForMidlePointCalculation, planePerpendicularToFacesToSearchFor, Transformation, GeometryOptions, ref pos, ref listMiddleFaces, planeCrossingCutFacesInCenter, newpv.Front, true, eaCenter, forceIsSlantwise);
        if (pos != TextNote.PositionType.None)
        {
            CutInfo.FixPositionType(ref pos, TextNote.PositionType.Front);
            ci.Position = ci.Position | pos;

        }

    }
    /// <summary>
    /// With three faces, or two when the setting allows, the cut is Standart only if every face
    /// normal matches one of the six element directions. The first face off those directions sets
    /// isSlatwise and returns Nonstandart. For other counts the result is always Nonstandart, and
    /// isSlatwise is set if any face is off-axis. For example, normals Top, Left and Bottom give
    /// Standart. On an exception, Nonstandart is returned, with isSlatwise as set so far.
    /// </summary>
    private static CutSubType GetCutSubType(PositionVectors pv, System.Collections.Generic.List<GalvoLio.Geometry.DataClasses.FaceAndReference> faces, Transform t, out bool isSlatwise)
    {
        isSlatwise = false;
        var result = CutSubType.Nonstandart;
        try
        {
            if (faces.Count == 3 || (faces.Count == 2 && GLOBAL_DIMENSION_SETTINGS.STANDART_CUT_AND_FROM_TWO_FACES))
            {
                foreach (var f in faces)
                {

                    var fn = f.GetNormal();

                    if (fn.IsAlmostEqualTo(pv.Top) || fn.IsAlmostEqualTo(pv.Bottom) || fn.IsAlmostEqualTo(pv.Left) || fn.IsAlmostEqualTo(pv.Right) || fn.IsAlmostEqualTo(pv.Front) || fn.IsAlmostEqualTo(pv.Back)) { continue; }
                    isSlatwise = true;

                    return CutSubType.Nonstandart;
                }
                return CutSubType.Standart;
            }
            else
            {
                foreach (var f in faces)
                {

                    var fn = f.GetNormal();
                    if (fn.IsAlmostEqualTo(pv.Top) || fn.IsAlmostEqualTo(pv.Bottom) || fn.IsAlmostEqualTo(pv.Left) || fn.IsAlmostEqualTo(pv.Right) || fn.IsAlmostEqualTo(pv.Front) || fn.IsAlmostEqualTo(pv.Back)) { continue; }
                    isSlatwise = true;
                }
            }
        }
        catch { }
        return result;
    }
    /// <summary>
    /// When INCLUDE_ONLY_PLANARFACES_IN_CUTS is set, only planar faces may join a cut; otherwise
    /// every face may. If reading the setting throws, the face is accepted.
    /// </summary>
    private static bool IsFaceValidForInclude(Autodesk.Revit.DB.Face f)
    {
       
        try
        {
            if (GLOBAL_DIMENSION_SETTINGS.INCLUDE_ONLY_PLANARFACES_IN_CUTS)
            {
                return f is Autodesk.Revit.DB.PlanarFace;
            } else
            {
                return true;    
            }
        }
        catch
        {
            return true;
        }

    }
    /// <summary>
    /// Scans from the end and removes a cut when CutComparerEq.IsSame matches it to any earlier
    /// cut, so the first of each matching group survives. For example, in [A, B, A2] where A2
    /// matches A, A2 is removed. The parameter name aside, this is used for every cut list. An
    /// exception stops the pass and leaves the list partly deduplicated.
    /// </summary>
    public static void DisteinctCuts(System.Collections.Generic.List<Cut> CutsLeftOpenings,Document doc)
    {
        try
        {
            for (int i = CutsLeftOpenings.Count - 1; i >= 1; i--)
            {
                for (int i2 = i - 1; i2 >= 0; i2--)
                {
                    if (CutComparerEq.IsSame(CutsLeftOpenings[i], CutsLeftOpenings[i2],doc))
                    {
                        CutsLeftOpenings.RemoveAt(i);
                        break;
                    }
                }
            }
        }
        catch { }
    }
    /// <summary>
    /// Returns a plane with the given normal through the middle of the face centers' bounding box.
    /// For example, centers (0,0,0), (2,0,0) and (1,4,0) give min (0,0,0), max (2,4,0) and the
    /// point (1,2,0). A single face uses its own center. An empty list fails on indexing and
    /// returns null.
    /// </summary>
    public static Autodesk.Revit.DB.Plane GetCenterPlaneOfFaces(List<FaceAndReference> facesInCut, XYZ normal)
    {
        try
        {
            System.Collections.Generic.List<Autodesk.Revit.DB.XYZ> pointsCenterFaces = new System.Collections.Generic.List<Autodesk.Revit.DB.XYZ>();
            foreach (var f in facesInCut)
            {
                pointsCenterFaces.Add(GalvoLio.Geometry.FaceUtils.GetFaceCenter(f.Face));
            }

            if (pointsCenterFaces.Count == 1)
            {
                return GalvoLio.Geometry.PlaneUtils.NewPlane(normal, pointsCenterFaces[0]);
            }
            else
            {
                var outline = new Outline(pointsCenterFaces[0], pointsCenterFaces[1]);
                for (int i = 2; i < pointsCenterFaces.Count; i++)
                {
                    outline.AddPoint(pointsCenterFaces[i]);
                }
                var midlePoint = GalvoLio.Geometry.PointUtils.GetMiddlePoint(outline.MinimumPoint, outline.MaximumPoint);
                return GalvoLio.Geometry.PlaneUtils.NewPlane(normal, midlePoint);
            }
        }
        catch { }
        return null;
    }
}
