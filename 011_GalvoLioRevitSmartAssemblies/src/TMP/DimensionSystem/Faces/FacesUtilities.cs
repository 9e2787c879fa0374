/*
 * Finds the planar faces of Revit elements that point along or against a search direction, sorts
 * them along that direction and can drop faces whose material the element does not carry. It also
 * walks a face's edge loops to collect the neighbouring faces across each edge. Geometry comes
 * from CopiedGeometryHelper: its transform T and face list feed the direction search, and nested
 * subcomponents are read with their own transforms. DOCUMENT is shared state that the
 * loop-matching methods use for stable references, and this class never assigns it. Nearly every
 * method swallows exceptions and returns an empty, partial or unsorted result instead.
 */
using GalvoLio.ElementUtils;
using GalvoLio.Geometry;
using GalvoLio.Geometry.DataClasses;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D.Forms.AssemblyErrorReport;
using GalvoLio.Utilities.Extensions;
using GalvoLio.WorkshopDrawings.Assembly.Log;
using Autodesk.Revit.DB;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GalvoLio.Revit.SmartAssemblies.TMP.DimensionSystem.Faces
{
    public static class FacesUtilities
    {
        /// <summary>
        /// Shared by every caller; GetNeededLoop and GetNeededLoopsMainFace convert edge references
        /// with it, so it has to point at the document that owns the faces before those methods
        /// run.
        /// </summary>
        public static Document DOCUMENT;
        /// <summary>
        /// When false, FilterOutByMaterial returns its input list unchanged.
        /// </summary>
        public static bool FILTER_BY_MATERIAL = true;

        /// <summary>
        /// The out transform and helper are assigned before the search, so the caller gets them
        /// even when the search throws and an empty list comes back.
        /// </summary>
        public static List<PlanarFace> GetPlanarFacesByDirection(View view, Element element, XYZ searchDirection, out Transform t, out GalvoLio.ElementUtils.GeometryUtils.CopiedGeometryHelper allFaces)
        {
            List<PlanarFace> result = new List<PlanarFace>();
            t = null; 

            GalvoLio.ElementUtils.GeometryUtils.CopiedGeometryHelper h = new GalvoLio.ElementUtils.GeometryUtils.CopiedGeometryHelper(element, view);
            t = h.T;
            allFaces = h;
            try
            {
                result = GalvoLio.Geometry.FaceUtils.FindPlannarFacesByDirection(element.Document, ref searchDirection, t, h.Faces);
            }
            catch { }
            return result;
        }

        /// <summary>
        /// Takes an existing helper so the element's geometry is not read again; the helper's T and
        /// Faces drive the search.
        /// </summary>
        public static List<PlanarFace> GetPlanarFacesByDirection(View view, Element element, XYZ searchDirection, GalvoLio.ElementUtils.GeometryUtils.CopiedGeometryHelper h)
        {
            List<PlanarFace> result = new List<PlanarFace>();
          
            try
            {
                result = GalvoLio.Geometry.FaceUtils.FindPlannarFacesByDirection(element.Document, ref searchDirection, h.T, h.Faces);
            }
            catch { }
            return result;
        }




        /// <summary>
        /// Returns matching faces of the element and of each of its lowest-level subcomponents,
        /// each wrapped with the transform of the geometry it came from. allFaces receives every
        /// planar face read, for later lookups. The result is sorted only within each source and
        /// then appended, so it is not sorted as a whole: faces of the element come first, then
        /// each subcomponent's sorted run.
        /// </summary>
        public static List<FaceAndReference> GetPlanarFacesPlusNestedByDirection(View view, Element element, XYZ searchDirection, out Transform t, out List<FaceAndReference> allFaces)
        {
            allFaces = new List<FaceAndReference>();
            List<FaceAndReference> result = new List<FaceAndReference>();
            t = null;
         

            GalvoLio.ElementUtils.GeometryUtils.CopiedGeometryHelper h = new GalvoLio.ElementUtils.GeometryUtils.CopiedGeometryHelper(element, view);
            t = h.T;
            // A missing transform becomes identity, so every FaceAndReference built below carries
            // a usable transform.
            if (t == null)
            {
                t = Transform.Identity;
            }

            if (h.Faces != null)
            {
                foreach (var face in h.Faces.FindAll(x => x is PlanarFace))
                {
                    allFaces.Add(new FaceAndReference(face as PlanarFace, t));
                }
            }



            try
            {
                result = FindPlannarFacesByDirection(element.Document, ref searchDirection, t, allFaces);
            }
            catch { }

            ///find inside family too indirecly
            List<Element> allElements = GalvoLio.ElementUtils.SubComponentsUtils.GetAllLowestLevelSubcomonents(new List<Element>() { element });
            // The element itself is removed in case the subcomponent list contains it, which would
            // otherwise add its faces a second time.
            allElements.RemoveAll(x => x.Id == element.Id);
            foreach (Element e in allElements)
            {
                Transform t2 = null;

                GalvoLio.ElementUtils.GeometryUtils.CopiedGeometryHelper h2 = new GalvoLio.ElementUtils.GeometryUtils.CopiedGeometryHelper(e, view);
                t2 = h2.T;
                if (t2 == null)
                {
                    t2 = Transform.Identity;
                }
                List<FaceAndReference> allFaces2 = new List<FaceAndReference>();
                if (h2.Faces != null)
                {
                    foreach (var face in h2.Faces.FindAll(x => x is PlanarFace))
                    {
                        allFaces2.Add(new FaceAndReference(face as PlanarFace, t2));
                    }
                }
              
                try
                {
                    // A subcomponent's faces reach allFaces only when its own search completes
                    // without throwing.
                    var rr = FindPlannarFacesByDirection(element.Document, ref searchDirection, t2, allFaces2);
                    if (rr != null)
                    {
                        allFaces.AddRange(allFaces2);
                        result.AddRange(rr);
                    }
                }
                catch { }
            }



            return result;
        }

        /// <summary>
        /// A null element skips the search and returns an empty list with t left null.
        /// </summary>
        public static List<PlanarFace> FindPlannarFacesByDirection(Element element, XYZ searchDirection, out Transform t, View v)
        {
            t = null;
            List<PlanarFace> result = new List<PlanarFace>();
            try
            {
                if (element != null)
                {
                    GalvoLio.ElementUtils.GeometryUtils.CopiedGeometryHelper h = new GalvoLio.ElementUtils.GeometryUtils.CopiedGeometryHelper(element, v);
                    t = h.T;
                    result = GalvoLio.Geometry.FaceUtils.FindPlannarFacesByDirection(element.Document, ref searchDirection, t, h.Faces);
                }
            }
            catch { }
            return result;
        }

        /// <summary>
        /// Copies the direction so the ref call below cannot touch the caller's variable.
        /// </summary>
        public static List<FaceAndReference> FindPlannarFacesByDirection(Document doc, List<FaceAndReference> allFaces, XYZ searchDirection, Transform t)
        {
            XYZ searchDirectionTMP = searchDirection;
            return FindPlannarFacesByDirection(doc, ref searchDirectionTMP, t, allFaces);


        }
        /// <summary>
        /// Keeps planar faces whose normal almost equals the direction or its negation, so both
        /// opposite sides of a slab-like part match, then sorts them along the direction. On any
        /// exception the result is the empty list, not a partial one.
        /// </summary>
        public static List<FaceAndReference> FindPlannarFacesByDirection(Document doc, ref XYZ searchDirection, Transform t, List<FaceAndReference> allFaces)
        {
            List<FaceAndReference> result = new List<FaceAndReference>();
            try
            {


                // The copies are needed because C# does not allow a ref parameter inside a query
                // expression or lambda.
                var searchDirectionTMP = searchDirection;
                var searchDirectionNegate = searchDirection.Negate();
                result = (from face in allFaces where face.Face as PlanarFace != null let planarFace = face.Face as PlanarFace where face.GetNormal().IsAlmostEqualTo(searchDirectionTMP) || face.GetNormal().IsAlmostEqualTo(searchDirectionNegate) select face).ToList();
                result = OrderFacesByDirection(doc, result, searchDirection);
              

               


            }
            catch { }
            return result;
        }

        /// <summary>
        /// Each face origin is projected onto an unbounded line through the origin along the
        /// direction, and faces are sorted by that projection's distance to a point 10000 along the
        /// direction. For projections below that point, faces further along the direction come
        /// first: with direction (1,0,0) and origins at x=2 and x=5, the distances are 9998 and
        /// 9995, so the x=5 face leads. If sorting throws, the input order is returned.
        /// </summary>
        public static List<FaceAndReference> OrderFacesByDirection(Document doc, List<FaceAndReference> faces, XYZ direction)
        {
            try
            {
                Line tstLine = LineUtils.NewLineUnbound(XYZ.Zero, direction);
                XYZ tstP = XYZ.Zero + direction * 10000;
                faces = faces.OrderBy(x => ProjectionUtils.GetPointProjected(tstLine, x.GetOrigin()).DistanceTo(tstP)).ToList();

            }
            catch { }



            return faces;
        }

        /// <summary>
        /// Walls and a cleared FILTER_BY_MATERIAL skip filtering entirely. Otherwise a face is kept
        /// only if it has a material and either that material is one of the element's materials or
        /// the element has no materials at all. Faces without a material are always dropped.
        /// </summary>
        public static List<FaceAndReference> FilterOutByMaterial(Element element, List<FaceAndReference> allFacesByDirection)
        {
            /////remove those is Material not equal with given frame Material
            if (!(element is Wall) && FILTER_BY_MATERIAL)
            {
                List<FaceAndReference> tmpList = new List<FaceAndReference>();
                var dict = new Dictionary<long, Material>();
                List<Material> materialz = CollectorUtils.GetMaterials(element);
                // Logged without stopping, so when the element has no materials the loop keeps any
                // face that has a material.
                if (materialz.Count == 0)
                {
                    AssemblyErrorLoger.Log(ReportItemType.Timber_Element_Has_No_Material_Bounding);
                }
                foreach (FaceAndReference face in allFacesByDirection)
                {
                    Material mat = ElementInfoUtils.GetFaceMaterial(element.Document, face.Face);
                    if (mat != null)
                    {
                        if (!dict.ContainsKey(mat.Id.IntOrLong()))
                        {
                            dict.Add(mat.Id.IntOrLong(), mat);
                        }

                        if (materialz.Count > 0)
                        {
                            if (materialz.Any(x => x.Id == mat.Id))
                            {
                                tmpList.Add(face);
                            }
                        }
                        else
                        {
                            tmpList.Add(face);
                        }
                    }


                }
                // Logged only when faces were given but none survived; the empty list is still
                // returned.
                if (allFacesByDirection.Count > 0 && tmpList.Count == 0)
                {
                    AssemblyErrorLoger.Log(ReportItemType.Timber_Element_Has_None_Faces_With_Material_Given);
                }
                allFacesByDirection = tmpList;
            }
            return allFacesByDirection;
        }

        /// <summary>
        /// Evaluates the face at the corners of its UV bounding box, so min and max are surface
        /// points at the extreme parameters, not an axis-aligned 3D box, and f.T is not applied.
        /// Both stay null if evaluation fails.
        /// </summary>
        public static void GetFaceMinMax(FaceAndReference f, out XYZ min, out XYZ max)
        {
            min = null;
            max = null;
            try
            {
                BoundingBoxUV minMaxUV = f.Face.GetBoundingBox();
                min = f.Face.Evaluate(minMaxUV.Min);
                max = f.Face.Evaluate(minMaxUV.Max);
            }
            catch { }
        }

        /// <summary>
        /// For every edge in the chosen loops of the main face, both faces sharing that edge are
        /// tested. Each face that is not the main face and is not already collected is added with
        /// the edge as EdgeJoin and the main face's transform. An exception stops the walk but
        /// keeps what was gathered.
        /// </summary>
        public static List<JoinedFaceInfo> GetAllJoinedFaces(FaceAndReference mainFace, Document doc)
        {
            List<JoinedFaceInfo> result = new List<JoinedFaceInfo>();
          
            try
            {
                List<EdgeArray> loops = GetNeededLoops(mainFace);
                foreach (var edges in loops)
                {
                    if (edges != null && !edges.IsEmpty)
                    {
                        foreach (Edge edge in edges)
                        {
                            // One of the two faces of an edge is normally the main face itself,
                            // and IsValidJoinedFace rejects it.
                            Face face1 = edge.GetFace(0);
                            Face face2 = edge.GetFace(1);
                            if (IsValidJoinedFace(mainFace, result, face1, doc))
                            {
                                JoinedFaceInfo j = new JoinedFaceInfo();
                                j.MainFace = mainFace;
                                j.JoinedFace = new FaceAndReference(face1, mainFace.T);
                                j.EdgeJoin = new FaceAndReference(edge.Reference, new PointAndItem(null, edge), mainFace.T);
                                result.Add(j);
                            }
                            if (IsValidJoinedFace(mainFace, result, face2, doc))
                            {
                                JoinedFaceInfo j = new JoinedFaceInfo();
                                j.MainFace = mainFace;
                                j.JoinedFace = new FaceAndReference(face2, mainFace.T);
                                j.EdgeJoin = new FaceAndReference(edge.Reference, new PointAndItem(null, edge), mainFace.T);
                                result.Add(j);
                            }

                        }

                    }
                }
            }
            catch { }




            return result;


        }

        /// <summary>
        /// Steps one face further from a previous result: the loop comes from GetNeededLoop, which
        /// matches the edge that joined the previous face. Each new joined face also records the
        /// stable representation of the edge it was reached through.
        /// </summary>
        public static List<JoinedFaceInfo> GetAllJoinedFaces(JoinedFaceInfo mainFace, Document doc)
        {
            List<JoinedFaceInfo> result = new List<JoinedFaceInfo>();

            try
            {
                List<EdgeArray> loops = GetNeededLoops(mainFace);
                foreach (var edges in loops)
                {
                    if (edges != null && !edges.IsEmpty)
                    {
                        foreach (Edge edge in edges)
                        {
                            Face face1 = edge.GetFace(0);
                            Face face2 = edge.GetFace(1);
                            string stableRepresentation = string.Empty;
                            try
                            {
                                // If the reference is null or cannot be converted, the recorded
                                // representation stays empty instead of aborting the walk.
                                stableRepresentation = edge.Reference?.ConvertToStableRepresentation(doc);
                            }
                            catch { }
                            if (IsValidJoinedFace(mainFace.JoinedFace, result, face1, doc))
                            {
                                JoinedFaceInfo j = new JoinedFaceInfo();
                                j.MainFace = mainFace.JoinedFace;
                                j.JoinedFace = new FaceAndReference(face1, mainFace.JoinedFace.T) { EdgeJoinStableRepresentation = stableRepresentation };
                                j.EdgeJoin = new FaceAndReference(edge.Reference, new PointAndItem(null, edge), mainFace.JoinedFace.T);
                                result.Add(j);
                            }
                            if (IsValidJoinedFace(mainFace.JoinedFace, result, face2, doc))
                            {
                                JoinedFaceInfo j = new JoinedFaceInfo();
                                j.MainFace = mainFace.JoinedFace;
                                j.JoinedFace = new FaceAndReference(face2, mainFace.JoinedFace.T) { EdgeJoinStableRepresentation = stableRepresentation };
                                j.EdgeJoin = new FaceAndReference(edge.Reference, new PointAndItem(null, edge), mainFace.JoinedFace.T);
                                result.Add(j);
                            }

                        }

                    }
                }
            }
            catch { }




            return result;


        }

        /// <summary>
        /// With more than one loop, hasAnyIntersect is never changed from true, so every loop of
        /// the face is returned. With a single loop, or after an exception, only the longest loop
        /// is returned.
        /// </summary>
        private static List<EdgeArray> GetNeededLoops(FaceAndReference mainFace)
        {
            List<EdgeArray> result = new List<EdgeArray>();
            try
            {
                if (mainFace.Face.EdgeLoops.Size > 1)
                {

                    List<EdgeArray> l = new List<EdgeArray>();
                    foreach (var loop in mainFace.Face.EdgeLoops)
                    {
                        l.Add(loop);
                    }

                    List<Tuple<Outline, EdgeArray>> ol = new List<Tuple<Outline, EdgeArray>>();
                    foreach (EdgeArray item in l)
                    {
                        List<XYZ> pnts = new List<XYZ>();

                        foreach (Edge edge in item)
                        {
                            Curve c = edge.AsCurve();
                            pnts.Add(CurveUtils.GetEndPoint(c, 0));
                            pnts.Add(CurveUtils.GetEndPoint(c, 1));
                        }

                        // The outline starts from the first edge's two endpoints and grows to the
                        // box around all edge endpoints of the loop.
                        Outline otl = new Outline(pnts[0], pnts[1]);
                        for (int i = 2; i < pnts.Count; i++)
                        {
                            otl.AddPoint(pnts[i]);
                        }
                        ol.Add(new Tuple<Outline, EdgeArray>(otl, item));
                    }

                    bool hasAnyIntersect = true;
                    for (int i = 0; i < (ol.Count - 1); i++)
                    {
                        for (int j = (i + 1); j < ol.Count; j++)
                        {
                            if (ol[i].Item1.Intersects(ol[j].Item1, 0))
                            {
                                continue;


                            }
                        }
                    }
                    if (hasAnyIntersect)
                    {
                        result = ol.Select(x => x.Item2).ToList();
                        return result;


                    }


                }


            }
            catch { }
            ////get longest
            EdgeArray edg = CurveArrayUtils.GetLongestEdgeLoop(mainFace.Face.EdgeLoops);
            result = new List<EdgeArray>() { edg };
            return result;
        }







        /// <summary>
        /// Wraps the single loop from GetNeededLoop in a list so it fits the loop iteration in
        /// GetAllJoinedFaces.
        /// </summary>
        public static List<EdgeArray> GetNeededLoops(JoinedFaceInfo mainFace)
        {

            return new List<EdgeArray>() { GetNeededLoop(mainFace, out _) };
        }

        /// <summary>
        /// On a joined face with several loops, returns the loop containing the edge it was joined
        /// through, found by comparing stable representations made with DOCUMENT. foundOnJoined is
        /// true only then. Single-loop faces, a missing match or any exception fall back to the
        /// longest loop.
        /// </summary>
        public static EdgeArray GetNeededLoop(JoinedFaceInfo mainFace, out bool foundOnJoined)
        {
            foundOnJoined = false;
            EdgeArray result = new EdgeArray();
            try
            {
                if (mainFace.JoinedFace.Face.EdgeLoops.Size > 1)
                {

                    // The join edge's own reference is converted once and compared with each edge
                    // of each loop in turn; the first loop that holds a matching edge wins.
                    string stableRef = mainFace.EdgeJoin.Edge.Item.Reference.ConvertToStableRepresentation(DOCUMENT);
                    foreach (var loop in mainFace.JoinedFace.Face.EdgeLoops)
                    {
                        foreach (Edge edge in loop)
                        {
                            if (edge.Reference.ConvertToStableRepresentation(DOCUMENT) == stableRef)
                            {
                                result = loop;
                                foundOnJoined = true;
                                return result;
                            }

                        }

                    }


                }


            }
            catch { }
            ////get longest
            EdgeArray _longLoop = CurveArrayUtils.GetLongestEdgeLoop(mainFace.JoinedFace.Face.EdgeLoops);
            result = _longLoop;
            return result;
        }


        /// <summary>
        /// Same edge-matching rule as GetNeededLoop, applied to the main face of the pair; it
        /// returns the matched loop or else the longest loop, as a one-item list.
        /// </summary>
        public static List<EdgeArray> GetNeededLoopsMainFace(JoinedFaceInfo mainFace)
        {
            List<EdgeArray> result = new List<EdgeArray>();
            try
            {
                if (mainFace.MainFace.Face.EdgeLoops.Size > 1)
                {

                    string stableRef = mainFace.EdgeJoin.Edge.Item.Reference.ConvertToStableRepresentation(DOCUMENT);
                    foreach (var loop in mainFace.MainFace.Face.EdgeLoops)
                    {
                        foreach (Edge edge in loop)
                        {
                            if (edge.Reference.ConvertToStableRepresentation(DOCUMENT) == stableRef)
                            {
                                result.Add(loop);
                                return result;
                            }

                        }

                    }


                }


            }
            catch { }
            ////get longest
            EdgeArray _longLoop = CurveArrayUtils.GetLongestEdgeLoop(mainFace.MainFace.Face.EdgeLoops);
            result = new List<EdgeArray>() { _longLoop };
            return result;
        }



        /// <summary>
        /// A face qualifies only if it is non-null, differs from the main face and is not already a
        /// joined face in result, using IsEqualTo with doc for each check. Any exception makes it
        /// invalid.
        /// </summary>
        private static bool IsValidJoinedFace(FaceAndReference face, List<JoinedFaceInfo> result, Face f, Document doc)
        {
            bool isValid = false;
            try
            {
                if (f != null)
                {
                    if (!face.IsEqualTo(f, doc) && !result.Any(x => x.JoinedFace.IsEqualTo(f, doc)))
                    {
                        isValid = true;
                    }


                }
            }
            catch { }

            return isValid;
        }

    }
}
