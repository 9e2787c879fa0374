/*
 * Checks the engines that rename grids and write values into an element parameter, each on a
 * freshly opened sample model. Every test runs the engine call inside Model.Change, then reads the
 * result back by fixed element ids of that model, using Model.Text, Model.Number or the returned
 * string. The expected values are tied to that sample model's geometry and parameters. Door ids 12
 * to 14 are shared by the swing and orientation tests, and ids 62 and 63 by the elevation and
 * coordinate tests.
 */
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Revit.Extentions.Common.Controls.Modify2MenuCommands;
using GalvoLio.Revit.Extentions.Common.Controls.SwingDirection;
using SortGrids = GalvoLio.Revit.Extentions.Common.Controls.SortGrids.SortGrids;
using Xunit;

namespace GalvoLio.Revit.SortMark.Tests
{
    /// <summary>
    /// The engines of the commands that rename grids and write into a parameter of each element: door
    /// swing, hand and flip, orientation, elevations and coordinates.
    /// </summary>
    public class WritersTests
    {
        [Fact]
        public void SortGridsNumbersTheVerticalGridsAndLettersTheOthersInOrder()
        {
            var document = Model.Open().ActiveUIDocument.Document;

            Model.Change(document, () => SortGrids.Sort(document, false, "Sort Grids"));

            // The names pair with the ids in order. 55 is expected to read "2", 56 "1", 57 "B" and
            // 58 "A", so the vertical grids get numbers and the others get letters, each in its
            // own order.
            Assert.Equal(new[] { "2", "1", "B", "A" }, new[] { 55, 56, 57, 58 }.Select(id => document.GetElement(new ElementId(id)).Name));
        }

        [Fact]
        public void SwingDirectionWritesEveryDoorsSwingAndHandsThemBack()
        {
            var document = Model.Open().ActiveUIDocument.Document;
            var doors = document.Settings.Categories.get_Item(BuiltInCategory.OST_Doors);
            // Passed by ref and starting as null, the list is expected to come back holding every
            // door that was written, in id order.
            List<Element> processed = null;

            // Starting as false means the assertion below proves that Write returned true, rather
            // than the default surviving.
            var written = false;
            // With both captions null and the flag false, each door's swing text is written.
            Model.Change(document, () => written = SwingDirection.Write(document, doors, "Swing", ref processed, null, null, false));

            Assert.True(written);
            Assert.Equal(new long[] { 12, 13, 14 }, processed.Select(e => e.Id.Value));
            Assert.Equal("Left", Model.Text(document, 12, "Swing"));
            Assert.Equal("Right", Model.Text(document, 13, "Swing"));
            Assert.Equal("Left", Model.Text(document, 14, "Swing"));
        }

        [Fact]
        public void HandFlipOrientationWritesTheCaptionOfFlippedOrMirroredInstances()
        {
            var document = Model.Open().ActiveUIDocument.Document;
            var doors = document.Settings.Categories.get_Item(BuiltInCategory.OST_Doors);
            // Only doors 12 and 14 are listed. In caption mode only these get a value, so door 13
            // is expected to stay empty.
            var processed = new List<Element> { document.GetElement(new ElementId(12)), document.GetElement(new ElementId(14)) };

            Model.Change(document, () => SwingDirection.Write(document, doors, "Swing", ref processed, "Normal", "Flipped", true));

            Assert.Equal("Normal", Model.Text(document, 12, "Swing"));
            Assert.Equal("", Model.Text(document, 13, "Swing"));
            Assert.Equal("Flipped", Model.Text(document, 14, "Swing"));
        }

        [Fact]
        public void SwingDirectionWithoutTheParameterWritesNothingAndFails()
        {
            var document = Model.Open().ActiveUIDocument.Document;
            var doors = document.Settings.Categories.get_Item(BuiltInCategory.OST_Doors);
            List<Element> processed = null;

            // Starting as true means the false assertion proves that Write reported the failure.
            var written = true;
            Model.Change(document, () => written = SwingDirection.Write(document, doors, "Hand", ref processed, null, null, false));

            Assert.False(written);
            // When the parameter is missing, the ref list is expected back empty rather than null.
            Assert.Empty(processed);
        }

        [Fact]
        public void OrientationIsTheCompassDirectionOfTheFacingOrExterior()
        {
            var document = Model.Open().ActiveUIDocument.Document;
            // Holds SaveElementOrientation's result per id. Only element 40 is checked, and it is
            // expected to report false.
            var saved = new Dictionary<int, bool>();

            Model.Change(document, () =>
            {
                foreach (var id in new[] { 12, 14, 22, 30, 31, 40 })
                    saved[id] = OrientationServices.SaveElementOrientation(document.GetElement(new ElementId(id)), "Orientation");
            });

            Assert.Equal("N", Model.Text(document, 12, "Orientation"));
            Assert.Equal("W", Model.Text(document, 14, "Orientation"));
            Assert.Equal("S", Model.Text(document, 22, "Orientation"));
            Assert.Equal("S", Model.Text(document, 30, "Orientation"));
            Assert.Equal("E", Model.Text(document, 31, "Orientation"));
            Assert.False(saved[40]);
        }

        [Theory]
        [InlineData("T", 310)]
        [InlineData("B", 301)]
        [InlineData("PT", 10)]
        [InlineData("PB", 1)]
        public void ElevationsAreTheTopOrBottomInSharedOrProjectCoordinates(string type, double second)
        {
            var uiApp = Model.Open();
            var document = uiApp.ActiveUIDocument.Document;
            var columns = new List<Element> { document.GetElement(new ElementId(62)), document.GetElement(new ElementId(63)) };

            Model.Change(document, () => CalculateElevations.CalculateElevationss(type, columns, "Top Elevation", uiApp));

            // Types ending in "T" read element 62 and the others read 63, to 6 decimals. The
            // shared values 310 and 301 are 300 more than the project values 10 and 1.
            Assert.Equal(second, Model.Number(document, type.EndsWith("T") ? 62 : 63, "Top Elevation"), 6);
        }

        [Fact]
        public void CoordinatesAreThePointOfTheElementsLineInMetres()
        {
            var uiApp = Model.Open();
            var beam = uiApp.ActiveUIDocument.Document.GetElement(new ElementId(63));
            var calculator = new CalculateCoordinates(uiApp);

            // Results are metres to three decimals. The start X is 3.048 and the end X is 6.096,
            // so the project midpoint X is 4.572. The shared midpoint adds an offset of 304.8 to
            // give 309.372, and Z moves from 0.610 to 92.050.
            Assert.Equal("X=3.048; Y=0.000; Z=0.610", calculator.CalculateCoordinatess(beam, CurveCalculationtype.ProjectStartPoint));
            Assert.Equal("X=309.372; Y=609.600; Z=92.050", calculator.CalculateCoordinatess(beam, CurveCalculationtype.SharedMiddlePoint));
            Assert.Equal("X=6.096; Y=0.000; Z=0.610", calculator.CalculateCoordinatess(beam, CurveCalculationtype.ProjectEndPoint));
        }
    }
}
