using System.Collections.Generic;
using GalvoLio.GeometryAnalyzer.GeometryParsers.BeamParsers.Interfaces;
using GalvoLio.GeometryAnalyzer.GeometryParsers.CutParsing.Cuts;
using GalvoLio.GeometryAnalyzer.Models;
using Xunit;

namespace GalvoLio.GeometryAnalyzer.Tests
{
    public class CutsPrecollectorEmptyTests
    {
        [Fact]
        public void CollectsOnlyThePresetCuts()
        {
            ICutsPrecollector empty = new CutsPrecollectorEmpty();
            Assert.Empty(empty.CollectPossibleCuts(null, new List<FaceInfo> { new FaceInfo() }));

            var cut = new CutInfo();
            ICutsPrecollector preset = new CutsPrecollectorEmpty { Cuts = { cut } };
            Assert.Same(cut, Assert.Single(preset.CollectPossibleCuts(null, new List<FaceInfo>())));
        }
    }
}
