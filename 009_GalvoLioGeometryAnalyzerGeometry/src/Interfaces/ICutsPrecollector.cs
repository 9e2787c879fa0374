/*
 * Declares one operation: from a parsed element and its current faces, return a list of CutInfo.
 */
using GalvoLio.GeometryAnalyzer.Models;
using System.Collections.Generic;

namespace GalvoLio.GeometryAnalyzer.GeometryParsers.BeamParsers.Interfaces
{
    public interface ICutsPrecollector
    {
        List<CutInfo> CollectPossibleCuts(IParsedElement parsedElement, List<FaceInfo> allFacesCur);
    }
}
