/*
 * Returns the Cuts list itself and ignores both inputs, so it stays empty unless something fills
 * or replaces it, and changes callers make to the result also change it.
 */
using GalvoLio.GeometryAnalyzer.GeometryParsers.BeamParsers.Interfaces;
using GalvoLio.GeometryAnalyzer.Models;
using System.Collections.Generic;

namespace GalvoLio.GeometryAnalyzer.GeometryParsers.CutParsing.Cuts
{
    public class CutsPrecollectorEmpty : ICutsPrecollector
    {
        public List<CutInfo> Cuts { get; set; } = new List<CutInfo>();

        public List<CutInfo> CollectPossibleCuts(IParsedElement parsedElement, List<FaceInfo> allFacesCur)
        {
            return Cuts;
        }
    }
}
