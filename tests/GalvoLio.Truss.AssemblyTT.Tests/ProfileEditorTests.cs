/*
 * Opens Trusses.xml from the test output folder and fills TrussGenData with truss type 31, level 4
 * and a span from (5,0,10) to (5,20,10). It then calls Go and finds the one truss instance. The
 * test checks the instance's type, level and end point, and that the document is left with no
 * transaction open.
 */
using System;
using System.IO;
using System.Linq;
using Autodesk.Revit.ApplicationServices;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using GalvoLio.Truss.AssemblyTT.RT;
using Xunit;

namespace GalvoLio.Truss.AssemblyTT.Tests
{
    public class ProfileEditorTests
    {
        // What the profile editor's event handler runs once the API is free: the truss of its data, on the sample model.
        [Fact]
        public void EventHandlerCreatesTheTrussOfTheTypeAlongTheSpan()
        {
            var document = new Application().OpenDocumentFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Trusses.xml"));
            var level = (Level)document.GetElement(new ElementId(4));
            var data = new TrussGenData
            {
                Document = document, TrussType = (TrussType)document.GetElement(new ElementId(31)), Level = level,
                Start = new XYZ(5, 0, 10), End = new XYZ(5, 20, 10),
            };

            data.Go();

            // Single fails if Go created no truss instance or more than one.
            var truss = new FilteredElementCollector(document).OfClass(typeof(FamilyInstance)).Cast<FamilyInstance>().Single(t => t.Symbol is TrussType);
            Assert.Equal(new ElementId(31), truss.Symbol.Id);
            Assert.Equal(level.Id, truss.LevelId);
            Assert.True(((LocationCurve)truss.Location).Curve.GetEndPoint(1).IsAlmostEqualTo(new XYZ(5, 20, 10)));
            // After Go returns, the document is expected not to be modifiable, meaning no
            // transaction is left open.
            Assert.False(document.IsModifiable);
        }
    }
}
