/*
 * Removes repeated cuts from a list and compares faces by their joining edges. DistinctCuts checks
 * each cut against every earlier one with CutComparerEq.IsSame and removes the later one on a
 * match, so the first of each group stays. IsSame holds when both cuts have the same number of
 * faces and each face of one equals some face of the other. The face check also requires both
 * joining edges to sit in the same edge loop of the face.
 */
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Geometry.DataClasses;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser
{
    public static class ElementCutsParser
    {
        /// <summary>
        /// Leaves the first of the cuts made of the same faces.
        /// </summary>
        public static void DistinctCuts(List<Cut> cuts, Document doc)
        {
            if (cuts == null || doc == null)
                return;
            // Walking backwards lets RemoveAt drop the later cut without shifting cuts still to
            // visit; for [A, B, A'], i=2 matches A and A' goes.
            for (int i = cuts.Count - 1; i >= 1; --i)
            {
                for (int i2 = i - 1; i2 >= 0; --i2)
                {
                    if (CutComparerEq.IsSame(cuts[i], cuts[i2], doc))
                    {
                        cuts.RemoveAt(i);
                        // One match is enough for a cut that is already removed.
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// The same face, reached by edges of the same loop of it.
        /// </summary>
        public static bool FacesAreEqualIsTheirJoiningEdgesOnSameLoop(FaceAndReference face, JoinedFaceInfo joined, Document doc)
        {
            if (!face.IsEqualTo(joined.JoinedFace, doc))
                return false;
            int LoopOf(string stableEdge)
            {
                var loops = face.Face.EdgeLoops.Cast<EdgeArray>().ToList();
                // FindIndex gives -1 when no loop holds the edge, so two edges found in no loop
                // count as the same loop.
                return loops.FindIndex(l => l.Cast<Edge>().Any(e => e.Reference?.ConvertToStableRepresentation(doc) == stableEdge));
            }
            // Uses the joined face's stored stable edge when the edge chain has no reference.
            string joinedEdge = joined.EdgeJoin?.Edge?.Item?.Reference?.ConvertToStableRepresentation(doc) ?? joined.JoinedFace.EdgeJoinStableRepresentation;
            return LoopOf(face.EdgeJoinStableRepresentation) == LoopOf(joinedEdge);
        }
    }

    public static class CutComparerEq
    {
        /// <summary>
        /// Two cuts of the same faces.
        /// </summary>
        public static bool IsSame(Cut a, Cut b, Document doc)
        {
            // Face order does not matter.
            return a.FacesInCut.Count == b.FacesInCut.Count && a.FacesInCut.All(x => b.FacesInCut.Any(y => y.IsEqualTo(x, doc)));
        }
    }
}
