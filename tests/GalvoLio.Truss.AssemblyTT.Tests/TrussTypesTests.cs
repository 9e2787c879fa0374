using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using GalvoLio.Truss.AssemblyTT.RT;
using GalvoLio.Truss.AssemblyTT.RT.Database;
using GalvoLio.Truss.AssemblyTT.RT.TrussData;
using GalvoLio.Truss.AssemblyTT.RT.Util;
using Xunit;

namespace GalvoLio.Truss.AssemblyTT.Tests
{
    public class TrussTypesTests
    {
        internal static Document OpenModel() =>
            new Autodesk.Revit.ApplicationServices.Application().OpenDocumentFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Trusses.xml"));

        internal static TrussType TrussType(Document document, int id) => (TrussType)document.GetElement(new ElementId(id));

        [Fact]
        public void TypeNameIsComposedFromTheChordProfilesInUserUnits()
        {
            var trussType = TrussType(OpenModel(), 21);
            var info = new TrussTypeChords(trussType).GetInfo();

            Assert.Equal(trussType.Name, info.ComposeName());
            GuiUnits.UnitSystem = MyUnitSystem.US_UNITS;
            try
            {
                Assert.Equal("1.77x5.71-1.77x5.71-1.77x3.74-1.77x3.74", info.ComposeName());
                Assert.Equal(5.71, Math.Round(TrussTypeInfo.TypeInfoUserUnits(info).TopChordH, 2));
            }
            finally
            {
                GuiUnits.UnitSystem = MyUnitSystem.Metric;
            }
            var userUnits = TrussTypeInfo.TypeInfoUserUnits(info);
            Assert.Equal(new[] { 45.0, 45, 145, 95, 95 }, new[] { userUnits.b, userUnits.TopChordB, userUnits.BottomChordH, userUnits.DiagonalWebH, userUnits.VerticalWebH }.Select(v => Math.Round(v, 9)));
        }

        [Fact]
        public void UnitHelpersFollowTheUnitSystemInUseUnlessOneIsNamed()
        {
            GuiUnits.UnitSystem = MyUnitSystem.US_UNITS;
            try
            {
                Assert.Equal(12, GuiUnits.FeetToUserUnits(1), 9);
                Assert.Equal(20, GuiUnits.MetersToUserUnits(508, (MyUnitSystem)(-1)), 9);
                Assert.Equal(500, GuiUnits.MetersToUserUnits(500, MyUnitSystem.Metric), 9);
                Assert.Equal(0.5, GuiUnits.SystemUnitsByUnitSystem(2, 6), 9);
                Assert.Equal(2, GuiUnits.RoundLength());
                Assert.Equal(0, GuiUnits.RoundLength(MyUnitType.Millimeters, MyUnitSystem.Current));
                Assert.Equal((0.5).ToString("F2"), GuiUnits.Format(0.5, MyUnitType.Length, MyUnitSystem.Project));
            }
            finally
            {
                GuiUnits.UnitSystem = MyUnitSystem.Metric;
            }
            Assert.Equal(1, GuiUnits.UserUnitsToFeet(304.8, MyUnitSystem.Project), 9);
            Assert.Equal((30.0).ToString("F2"), GuiUnits.SystemUnitsToUserUnitsFormat(Math.PI / 6, MyUnitType.Angle, MyUnitSystem.Default));
            Assert.Equal("305", GuiUnits.SystemUnitsToUserUnitsFormat(1, MyUnitType.Distance, MyUnitSystem.Default));
        }

        [Fact]
        public void ChordCollectorOffersTheChordFamiliesTypesAndSelectsTheTypesOwn()
        {
            var trussType = TrussType(OpenModel(), 21);
            var collector = new TrussTypesChordCollector(new[] { trussType });
            var chords = new TrussTypeChords(trussType);

            Assert.Equal(new[] { "45x145", "45x195", "45x95" }, collector.TopChordTypes.Select(t => t.Name));
            Assert.Equal(collector.TopChordTypes.Select(t => t.Id), collector.VerticalChordTypes.Select(t => t.Id));
            using (var form = new Form())
            {
                var combo = new ComboBox();
                form.Controls.Add(combo);
                collector.SetDataSource(combo, collector.DiagonalChordTypes, chords.DiagonalChordType);

                Assert.Equal("Timber Chord: 45x95", combo.Text);
                Assert.Equal(new ElementId(12), ((FamilySymbol)((DataRowView)combo.SelectedItem)["type"]).Id);
            }
        }

        [Fact]
        public void TrussTypeWithoutChordsHasNoneToOffer()
        {
            var trussType = TrussType(OpenModel(), 22);
            var collector = new TrussTypesChordCollector(new[] { trussType });

            Assert.Empty(collector.TopChordTypes);
            Assert.Equal(0, new TrussTypeChords(trussType).GetInfo().TopChordH);
            using (var form = new Form())
            {
                var combo = new ComboBox();
                form.Controls.Add(combo);
                collector.SetDataSource(combo, collector.TopChordTypes, null);

                Assert.Equal(-1, combo.SelectedIndex);
            }
        }

        [Fact]
        public void GenerationPlacesTheTrussAlongItsLine()
        {
            var document = OpenModel();
            var level = (Level)document.GetElement(new ElementId(2));
            var data = new TrussGenData { Document = document, TrussType = TrussType(document, 21), Level = level, Start = new XYZ(0, 0, 10), End = new XYZ(30, 0, 10) };

            data.Go();

            var truss = new FilteredElementCollector(document).OfClass(typeof(FamilyInstance)).Cast<FamilyInstance>().Single();
            Assert.Equal(new ElementId(21), truss.Symbol.Id);
            Assert.True(truss.Symbol.IsActive);
            Assert.Equal(level.Id, truss.LevelId);
            Assert.Equal(30, ((LocationCurve)truss.Location).Curve.Length, 9);
            Assert.False(document.IsModifiable);
        }
    }
}
