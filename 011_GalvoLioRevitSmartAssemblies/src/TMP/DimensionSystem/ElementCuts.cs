/*
 * Holds the cut and opening data of one element in three forms: per-side Cut lists, CutObject
 * groups built from planar faces, and per-side lists of opening and side-hole face loops. The Add
 * methods build CutObjects by matching an incoming face against faces already recorded, so
 * repeated calls for the same top/bottom face merge extra side faces into one entry instead of
 * duplicating it. CalculateDepth then asks each grouped CutObject to compute its depth. The filter
 * methods drop openings, holes and cuts whose extent along a width or height direction is below a
 * minimum, measured by GetWidthHeightOfOpeningOrHoleOrCut, and replace the stored lists with the
 * filtered ones. Nearly every method swallows exceptions, returning null or zero or leaving state
 * partly updated rather than throwing.
 */
using GalvoLio.Geometry;
using GalvoLio.Geometry.DataClasses;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Edges;
using GalvoLio.Utilities;
using GalvoLio.WorkshopDrawings.TextNote;
using Autodesk.Revit.DB;
using Castle.Core.Internal;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem {
    /// <summary>
    /// Mutable container: callers fill it through the Add methods and the property setters, then
    /// run CalculateDepth and the filters. The filters work on the lists as they stand at the time
    /// of the call.
    /// </summary>
    public class ElementCuts {

        public ElementPlanes planes;
        private Element _element;

        public List<Cut> CutsBottomOpenings { get => _CutsBottomOpenings; set => _CutsBottomOpenings = value; }
        public List<Cut> CutsTopOpenings { get => _CutsTopOpenings; set => _CutsTopOpenings = value; }
        public List<Cut> CutsRightOpenings { get => _CutsRightOpenings; set => _CutsRightOpenings = value; }
        public List<Cut> CutsLeftOpenings { get => _CutsLeftOpenings; set => _CutsLeftOpenings = value; }
        /// <summary>
        /// CutsFrontOpenings and CutsBackOpenings are backed by _CutsFront and _CutsBack, which the
        /// standard-cut filter treats as ordinary front and back cuts, not as openings.
        /// </summary>
        public List<Cut> CutsFrontOpenings { get => _CutsFront; set => _CutsFront = value; }
        public List<Cut> CutsBackOpenings { get => _CutsBack; set => _CutsBack = value; }
        public List<Cut> CutsTop { get => _CutsTop; set => _CutsTop = value; }
        public List<Cut> CutsBottom { get => _CutsBottom; set => _CutsBottom = value; }
        public List<Cut> CutsLeft { get => _CutsLeft; set => _CutsLeft = value; }
        public List<Cut> CutsRight { get => _CutsRight; set => _CutsRight = value; }

        private List<Cut> _CutsTop = new List<Cut>();
        private List<Cut> _CutsFront = new List<Cut>();
        private List<Cut> _CutsBack = new List<Cut>();
        private List<Cut> _CutsLeftOpenings = new List<Cut>();
        private List<Cut> _CutsRightOpenings = new List<Cut>();
        private List<Cut> _CutsTopOpenings = new List<Cut>();
        private List<Cut> _CutsBottomOpenings = new List<Cut>();
        private List<Cut> _CutsBottom = new List<Cut>();
        private List<Cut> _CutsLeft = new List<Cut>();
        private List<Cut> _CutsRight = new List<Cut>();

        /// <summary>
        /// Grouped cuts filled by AddCutByCutTopBottomFace and AddOpening; GetCutByFace,
        /// GetCutByFaceOpening and CalculateDepth look only here, never at SlantwiseCuts.
        /// </summary>
        private List<CutObject> _cuts = new List<CutObject>();
        public List<CutObject> Cuts { get => _cuts; set => _cuts = value; }


        private List<ClosedFaceLoop> _openingsAndSideHolesFront = new List<ClosedFaceLoop>();
        /// <summary>
        /// Assigning runs FixPositionType, which rewrites CutInfo.Position on the assigned loop
        /// objects themselves. Items added later through the getter are not remapped. A null
        /// assignment is stored, and the exception from iterating it is swallowed.
        /// </summary>
        public List<ClosedFaceLoop> OpeningsAndSideHolesFront {
            get => _openingsAndSideHolesFront;
            set {

                _openingsAndSideHolesFront = value;

                FixPositionType(_openingsAndSideHolesFront, PositionType.Front);
            }
        }

        private List<ClosedFaceLoop> _openingsAndSideHolesLeft = new List<ClosedFaceLoop>();
        public List<ClosedFaceLoop> OpeningsAndSideHolesLeft {
            get => _openingsAndSideHolesLeft;
            set {

                _openingsAndSideHolesLeft = value;

                FixPositionType(_openingsAndSideHolesLeft, PositionType.Left);
            }
        }

        private List<ClosedFaceLoop> _openingsAndSideHolesTop = new List<ClosedFaceLoop>();
        public List<ClosedFaceLoop> OpeningsAndSideHolesTop {
            get => _openingsAndSideHolesTop;
            set {

                _openingsAndSideHolesTop = value;

                FixPositionType(_openingsAndSideHolesTop, PositionType.Top);
            }
        }

        //Same like the openings (just they have one parallell faces in one cut)
        //Top and bottom faces to one cut (and sides are filed individually)
        private void FixPositionType(List<ClosedFaceLoop> closedLoop, PositionType positionType) {
            // GetFixData yields two replacement positions for the given side. Only loops marked
            // Front take the first (s) and only loops marked Bottom take the second (e); every
            // other position is left as it is. An exception partway through leaves earlier loops
            // remapped and later ones untouched.
            try {

                PositionType s, e;

                CutInfo.GetFixData(positionType, out s, out e);

                foreach (var item in closedLoop) {
                    if (item.CutInfo.Position == PositionType.Front) {
                        item.CutInfo.Position = s;

                    } else if (item.CutInfo.Position == PositionType.Bottom) {
                        item.CutInfo.Position = e;
                    }
                }
            } catch (Exception) {
            }

        }

        /// <summary>
        /// Filled only by AddSlantWiseCut and kept apart from Cuts, so slantwise cuts are neither
        /// found by GetCutByFace nor given depths by CalculateDepth.
        /// </summary>
        private List<CutObject> _slantwiseCuts = new List<CutObject>();
        public List<CutObject> SlantwiseCuts { get => _slantwiseCuts; set => _slantwiseCuts = value; }


        public CutObject GetCutByFace(PlanarFace f) {

            CutObject result = null;

            try {


                // A face matches when PlanarFace.Equals holds against any face in either the
                // Horizontal or the Vertical group. The first matching cut wins. Null comes back
                // when nothing matches or the search throws.
                result = Cuts.Find(x => x.Horizontal.Faces.Any(y => y.Equals(f)) || x.Vertical.Faces.Any(y => y.Equals(f)));

            } catch (Exception) {
            }


            return result;
        }
        public CutObject GetCutByFaceOpening(PlanarFace f) {

            CutObject result = null;

            try {


                // Same search as GetCutByFace, but only cuts of CutType.Opening can match. A plain
                // cut holding the same face is passed over.
                result = Cuts.Find(x => (x.CutType == CutType.Opening) && (x.Horizontal.Faces.Any(y => y.Equals(f)) || x.Vertical.Faces.Any(y => y.Equals(f))));

            } catch (Exception) {
            }


            return result;
        }


        internal void AddCutByCutTopBottomFace(PlanarFace cutFace, PlanarFace cutSideFace, PlanarFace faceForMeauringDepth, List<PlanarFace> cutSideFaces, CutType cutType) {

            try {

                // The lookup uses only the top/bottom face and ignores CutType. A later call for
                // the same face with another cutType therefore merges into the existing entry, and
                // that entry keeps its first type.
                var res = Cuts.Find(x => x.Horizontal.Faces.Any(y => y.Equals(cutFace)));

                if (res == null) {
                    res = new CutObject();

                    res.CutType = cutType;
                    res.Horizontal.Faces.Add(cutFace);
                    res.Vertical.Faces.Add(cutSideFace);
                    // DepthFrom and CutSides are set only when the entry is created. Later calls
                    // for the same face contribute nothing but their side face.
                    res.DepthFrom.Faces.Add(faceForMeauringDepth);
                    res.CutSides.Faces.AddRange(cutSideFaces);

                    Cuts.Add(res);

                } else {
                    //Add new cut side face for secodary node
                    if (!res.Vertical.Faces.Any(y => y.Equals(cutSideFace))) {
                        res.Vertical.Faces.Add(cutSideFace);
                    }

                }

            } catch (Exception) {
            }

        }
        internal void AddOpening(List<PlanarFace> openingTopBottomFaces, PlanarFace openingSideFace, PlanarFace faceForMeauringDepth, List<PlanarFace> cutSideFaces, CutType cutType) {

            try {
                // True when a face equals any of this opening's top/bottom faces.
                Func<PlanarFace, bool> p = y => openingTopBottomFaces.Any(x => x.Equals(y));

                // An existing opening of the same cutType is reused if it shares even one
                // top/bottom face. For example, a call with faces A,B followed by one with B,C
                // reuses the A,B entry, and C is never added to its Horizontal group.
                var res = Cuts.Find(x => x.CutType == cutType && x.Horizontal.Faces.Any(y => p(y)));

                if (res == null) {
                    res = new CutObject();

                    res.CutType = cutType;
                    res.Horizontal.Faces.AddRange(openingTopBottomFaces);
                    res.Vertical.Faces.Add(openingSideFace);
                    res.DepthFrom.Faces.Add(faceForMeauringDepth);
                    res.CutSides.Faces.AddRange(cutSideFaces);

                    Cuts.Add(res);

                } else {
                    //Add new cut side face for secodary node
                    if (!res.Vertical.Faces.Any(y => y.Equals(openingSideFace))) {
                        res.Vertical.Faces.Add(openingSideFace);
                    }

                }


            } catch (Exception) {
            }

        }

        internal void AddSlantWiseCut(PlanarFace cutFace, PlanarFace cutSideFace, PlanarFace faceForMeauringDepth, List<PlanarFace> cutSideFaces, CutType cutType) {

            try {

                // Same merge logic as AddCutByCutTopBottomFace, applied to SlantwiseCuts instead
                // of Cuts.
                var res = SlantwiseCuts.Find(x => x.Horizontal.Faces.Any(y => y.Equals(cutFace)));

                if (res == null) {
                    res = new CutObject();

                    res.CutType = cutType;
                    res.Horizontal.Faces.Add(cutFace);
                    res.Vertical.Faces.Add(cutSideFace);
                    res.DepthFrom.Faces.Add(faceForMeauringDepth);
                    res.CutSides.Faces.AddRange(cutSideFaces);

                    SlantwiseCuts.Add(res);

                } else {
                    //Add new cut side face for secodary node
                    if (!res.Vertical.Faces.Any(y => y.Equals(cutSideFace))) {
                        res.Vertical.Faces.Add(cutSideFace);
                    }

                }

            } catch (Exception) {
            }

        }

        internal void CalculateDepth() {

            try {


                // If one cut's CalculateDepth throws, the ForEach stops, and the cuts after it
                // keep no computed depth.
                Cuts.ForEach(x => {
                    x.CalculateDepth();
                });

            } catch (Exception) {
            }


        }

        internal void CalculateEdgeJoins() {
            try {
                CalculateEdgeJoins(_CutsTop);

            } catch (Exception) {
            }
        }

        private void CalculateEdgeJoins(List<Cut> cuts) {
            try {

                if (cuts != null) {

                    foreach (var cut in cuts) {
                        int i = 0;
                        while (i < cut.FacesInCut.Count) {
                            ++i;
                        }
                    }
                }

            } catch (Exception) {
            }
        }

        //----- Filters


        public void FilterOutHolsesAndOpeningsByItsPointsAndDirectionsSmallerThan(Document doc, XYZ wDir, XYZ hDir, double smallestSize) {

            try {

                // A minimum equal to zero within the tolerance of DoubleUtilities means no
                // filtering at all, and all three lists are left untouched.
                if (!DoubleUtilities.IsDoublesEqual(smallestSize, 0)) {
                    if (!CollectionUtils.IsNullOrEmptyIList(_openingsAndSideHolesFront)) {
                        // The field is replaced by a new list rather than filtered in place. A
                        // list obtained earlier through the getter still holds the removed loops.
                        // The setter is bypassed here, so FixPositionType does not run again.
                        _openingsAndSideHolesFront = FilterOutHolsesAndOpeningsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _openingsAndSideHolesFront);

                    }

                    if (!CollectionUtils.IsNullOrEmptyIList(_openingsAndSideHolesLeft)) {
                        _openingsAndSideHolesLeft = FilterOutHolsesAndOpeningsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _openingsAndSideHolesLeft);
                    }

                    if (!CollectionUtils.IsNullOrEmptyIList(_openingsAndSideHolesTop)) {
                        _openingsAndSideHolesTop = FilterOutHolsesAndOpeningsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _openingsAndSideHolesTop);
                    }
                }
            } catch (Exception) {
            }
        }


        /// <summary>
        /// Returns a new list holding the loops that pass. Null or empty input yields an empty
        /// list.
        /// </summary>
        private List<ClosedFaceLoop> FilterOutHolsesAndOpeningsByItsPointsAndDirectionsSmallerThan(Document doc, XYZ wDir, XYZ hDir, double smallestSize, List<ClosedFaceLoop> openingsHoles) {

            if (!CollectionUtils.IsNullOrEmptyIList(openingsHoles)) {

                List<ClosedFaceLoop> res = new List<ClosedFaceLoop>();

                foreach (var openingHole in openingsHoles) {
                    // The try is per loop: an exception while checking one loop drops just that
                    // loop and moves on to the next.
                    try {

                        // Unlike the cut filter, which keeps items it cannot check, null loops and
                        // loops without faces are dropped here.
                        if (openingHole == null || CollectionUtils.IsNullOrEmptyIList(openingHole.Faces)) {
                            continue;
                        }

                        // A null direction skips that check. When both are given, a loop must
                        // reach the minimum in width and in height to be kept. With both null,
                        // every loop with faces survives.
                        if (wDir != null) {
                            if (!MeetsRequiremetsByMostDistancePointsAndDirection(wDir, smallestSize, openingHole.Faces)) {
                                continue;
                            }
                        }

                        if (hDir != null) {
                            if (!MeetsRequiremetsByMostDistancePointsAndDirection(hDir, smallestSize, openingHole.Faces)) {
                                continue;
                            }
                        }

                        res.Add(openingHole);

                    } catch (Exception) {
                    }


                }

                return res;
            } else return new List<ClosedFaceLoop>();
        }


        public void FilterOutStandartCutsByItsPointsAndDirectionsSmallerThan(Document doc, XYZ wDir, XYZ hDir, double smallestSize, CutSubType cutSybTypeEnum, Type typeOfCut) {

            try {

                // Same zero rule as the opening filter. cutSybTypeEnum and typeOfCut limit which
                // cuts are size-checked; cuts that do not match them are kept.
                if (!DoubleUtilities.IsDoublesEqual(smallestSize, 0)) {



                    //Standard standartCuts

                    if (!CollectionUtils.IsNullOrEmptyIList(_CutsBack)) {
                        _CutsBack = FilterOutCutsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _CutsBack, cutSybTypeEnum, typeOfCut);
                    }

                    if (!CollectionUtils.IsNullOrEmptyIList(_CutsFront)) {
                        _CutsFront = FilterOutCutsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _CutsFront, cutSybTypeEnum, typeOfCut);
                    }

                    if (!CollectionUtils.IsNullOrEmptyIList(_CutsBottom)) {
                        _CutsBottom = FilterOutCutsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _CutsBottom, cutSybTypeEnum, typeOfCut);
                    }

                    if (!CollectionUtils.IsNullOrEmptyIList(_CutsTop)) {
                        _CutsTop = FilterOutCutsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _CutsTop, cutSybTypeEnum, typeOfCut);
                    }

                    if (!CollectionUtils.IsNullOrEmptyIList(_CutsLeft)) {
                        _CutsLeft = FilterOutCutsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _CutsLeft, cutSybTypeEnum, typeOfCut);
                    }

                    if (!CollectionUtils.IsNullOrEmptyIList(_CutsRight)) {
                        _CutsRight = FilterOutCutsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _CutsRight, cutSybTypeEnum, typeOfCut);
                    }



                    //Opening cuts

                    if (!CollectionUtils.IsNullOrEmptyIList(_CutsBottomOpenings)) {
                        // The opening-side Cut lists go through the same subtype and type test as
                        // the standard lists. The front and back lists were already handled above.
                        _CutsBottomOpenings = FilterOutCutsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _CutsBottomOpenings, cutSybTypeEnum, typeOfCut);
                    }

                    if (!CollectionUtils.IsNullOrEmptyIList(_CutsLeftOpenings)) {
                        _CutsLeftOpenings = FilterOutCutsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _CutsLeftOpenings, cutSybTypeEnum, typeOfCut);
                    }

                    if (!CollectionUtils.IsNullOrEmptyIList(_CutsRightOpenings)) {
                        _CutsRightOpenings = FilterOutCutsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _CutsRightOpenings, cutSybTypeEnum, typeOfCut);
                    }

                    if (!CollectionUtils.IsNullOrEmptyIList(_CutsTopOpenings)) {
                        _CutsTopOpenings = FilterOutCutsByItsPointsAndDirectionsSmallerThan(doc, wDir, hDir, smallestSize, _CutsTopOpenings, cutSybTypeEnum, typeOfCut);
                    }
                }

            } catch (Exception) {
            }



        }

        private List<Cut> FilterOutCutsByItsPointsAndDirectionsSmallerThan(Document doc, XYZ wDir, XYZ hDir, double smallestSize, List<Cut> cuts, CutSubType cutSubtypeForFileter, Type cutType) {

            if (!CollectionUtils.IsNullOrEmptyIList(cuts)) {

                List<Cut> res = new List<Cut>();

                // Cuts that are null, have no Info, have another CutSubType, are not exactly
                // typeOfCut (a subclass fails GetType equality) or have no faces take the else
                // branch and are kept unchanged. Only cuts that match are size-checked.
                foreach (var cut in cuts) {
                    try {
                        //So we do not use something else
                        if (cut != null && cut.Info != null && cut.Info.CutSubType == cutSubtypeForFileter && cut.GetType() == cutType && !CollectionUtils.IsNullOrEmptyIList(cut.FacesInCut)) {

                            if (wDir != null) {
                                if (!MeetsRequiremetsByMostDistancePointsAndDirection(wDir, smallestSize, cut.FacesInCut)) {
                                    continue;
                                }
                            }

                            if (hDir != null) {
                                if (!MeetsRequiremetsByMostDistancePointsAndDirection(hDir, smallestSize, cut.FacesInCut)) {
                                    continue;
                                }
                            }

                            //Add to colleciton only if everyting checked ok
                            res.Add(cut);

                        } else {
                            res.Add(cut);
                        }


                    } catch (Exception) {
                    }
                }

                return res;
            } else return new List<Cut>();
        }


        private bool MeetsRequiremetsByMostDistancePointsAndDirection(XYZ dir, double smallestSize, List<FaceAndReference> cutFaces) {
            try {

                // A measured extent of zero counts as failing, so a cut or loop whose extent
                // cannot be measured is removed. For example, with smallestSize 0.5, d 0.3 fails
                // and d 0.5 passes, because only a value strictly below the minimum is rejected.
                double d = GetWidthHeightOfOpeningOrHoleOrCut(dir, cutFaces);
                if (!DoubleUtilities.IsDoublesEqual(d, 0)) {
                    if (d < smallestSize) {
                        return false;
                    } else {
                        return true;
                    }
                }

            } catch (Exception) {
            }

            // Reached on zero extent or on an exception, so both lead to the item being filtered
            // out.
            return false;
        }


        /// <summary>
        /// All faces are parralel, and we first must get closet point and the most far point to get width/height from all openings
        /// </summary>
        /// <param name="measureDir"></param>
        /// <param name="cutFaces"></param>
        /// <returns></returns>
        public static double GetWidthHeightOfOpeningOrHoleOrCut(XYZ measureDir, List<FaceAndReference> cutFaces) {
            double distance = 0;
            try {

                if (!CollectionUtils.IsNullOrEmptyIList(cutFaces)) {
                    // Picks the two points that EdgeUtilities reports as the extremes of all the
                    // faces along measureDir.
                    EdgeUtilities.GetMostDistantPointsByDirection(cutFaces, measureDir, out PointAndItem startPoint, out PointAndItem endPoint);

                    if (startPoint != null && endPoint != null) {

                        // Projecting both points onto an unbound line through the origin along
                        // measureDir removes any offset across that direction. For example, points
                        // (0,0,0) and (3,4,0) with direction (1,0,0) project to (0,0,0) and
                        // (3,0,0), giving 3.
                        Line l = LineUtils.NewLineUnbound(XYZ.Zero, measureDir);

                        XYZ pStart = ProjectionUtils.GetPointProjected(l, startPoint.Point);
                        XYZ pEnd = ProjectionUtils.GetPointProjected(l, endPoint.Point);

                        distance = pStart.DistanceTo(pEnd);
                    }

                }


            } catch (Exception) {
            }

            // Zero comes back for a null or empty face list, a missing extreme point or any
            // exception. MeetsRequiremetsByMostDistancePointsAndDirection treats zero as a failed
            // check.
            return distance;
        }
    }
}
