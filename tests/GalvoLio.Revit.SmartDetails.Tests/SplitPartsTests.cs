/*
 * Applies part-splitting configurations to the sample's walls 20 and 21 and checks the resulting
 * parts by their sizes. Each test opens a fresh sample and builds a PartSplitterTool on its
 * document. It then calls ApplyConfiguration with a PartConfigurationVM, set either directly or by
 * a configuration window from values in the document's units. Pieces reduces a wall's associated
 * parts to sorted size strings, so the assertions don't depend on the order the parts come back
 * in.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Common.Excecutors.AppDomainBasedStatic;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM.Tabs.Shared;
using GalvoLio.Revit.SmartDetails.Commands.SplitParts;
using Xunit;

namespace GalvoLio.Revit.SmartDetails.Tests
{
    /// <summary>
    /// The split-parts apply on the sample's two walls: South 24 ft long, East 40 ft, both 10 ft high.
    /// </summary>
    public class SplitPartsTests
    {
        /// <summary>
        /// The wall's pieces as "start-end x bottom-top", along the wall and up, in feet.
        /// </summary>
        private static List<string> Pieces(Document document, long wallId)
        {
            // Adding the X and Y extents gives one size string whichever horizontal axis the wall
            // runs along. Rounding to 6 places keeps float noise from making equal pieces differ,
            // and the ordering makes the list independent of part order.
            return PartUtils.GetAssociatedParts(document, new ElementId(wallId), false, true).Select(x => document.GetElement(x).get_BoundingBox(null))
                .Select(x => Math.Round(x.Max.X - x.Min.X + x.Max.Y - x.Min.Y, 6) + "x" + Math.Round(x.Max.Z - x.Min.Z, 6)).OrderBy(x => x).ToList();
        }

        [Fact]
        public void ApplySplitsTheWallsIntoPanelsAndSplitsAgainByANewSize()
        {
            Document document = Ui.OpenSample().ActiveUIDocument.Document;
            new PartSplitterTool(document).ApplyConfiguration(new PartConfigurationVM { PanelWidth = 4, PanelHeight = 8 });
            // The 24 ft wall cut every 4 ft gives 6 columns, and its 10 ft height cut at 8 gives
            // an 8 ft row and a 2 ft row, so 12 pieces. The 40 ft wall gives 10 columns by 2 rows,
            // so 20 pieces.
            Assert.Equal(Enumerable.Repeat("4x2", 6).Concat(Enumerable.Repeat("4x8", 6)), Pieces(document, 20));
            Assert.Equal(20, Pieces(document, 21).Count);

            new PartSplitterTool(document).ApplyConfiguration(new PartConfigurationVM { PanelWidth = 15, PanelHeight = 10 });
            // Splitting again by 15 x 10 re-cuts the same walls. The 24 ft wall gives 15 and 9,
            // the 40 ft wall gives 15, 15 and 10, each in one 10 ft row.
            Assert.Equal(new[] { "15x10", "9x10" }, Pieces(document, 20));
            Assert.Equal(new[] { "10x10", "15x10", "15x10" }, Pieces(document, 21));
            // Two part makers after two applies over two walls shows that re-applying doesn't add
            // a maker on each apply.
            Assert.Equal(2, new FilteredElementCollector(document).OfClass(typeof(PartMaker)).GetElementCount());
        }

        [Fact]
        public void ApplySplitsByTheSizeEnteredInTheDocumentsUnits()
        {
            Document document = Ui.OpenSample().ActiveUIDocument.Document;
            var window = new PartOrSheathingConfigurationTreeWindowVM<PartConfigurationVM>(new PartConfigurationVM(), document);
            var tab = (SplitSettingsTabProvider)window.TreeNodes[0].TabsProvider[0];
            // The default 4 ft width shows as 1219.2 because the tab works in the document's
            // millimetres; the 4572 and 3048 entered below are 15 ft and 10 ft.
            Assert.Equal(1219.2, tab.PanelWidth, 6);
            tab.PanelWidth = 4572;
            tab.PanelHeight = 3048;
            Assert.Throws<ArgumentException>(() => tab.PanelWidth = 0);

            new PartSplitterTool(document).ApplyConfiguration(window.EffectiveConfigurationVm);
            Assert.Equal(new[] { "15x10", "9x10" }, Pieces(document, 20));
        }

        [Fact]
        public void APanelSizeOfZeroIsRefused()
        {
            Document document = Ui.OpenSample().ActiveUIDocument.Document;
            Assert.Throws<ArgumentException>(() => new PartSplitterTool(document).ApplyConfiguration(new PartConfigurationVM { PanelWidth = 0 }));
            Assert.Equal(0, new FilteredElementCollector(document).OfClass(typeof(Part)).GetElementCount());
        }
    
        [Fact]
        public void ApplyHandedToTheModelessExecutorRunsWhenRevitIsFree()
        {
            Document document = Ui.OpenSample().ActiveUIDocument.Document;
            cSplitParts.SetModelessTaskExecutor();
            using (var transactionGroup = new TransactionGroup(document, "busy"))
            {
                transactionGroup.Start();
                // While the transaction group is open the handed task doesn't run, so wall 20 has
                // no parts yet. It runs once Assimilate closes the group, giving 12 pieces.
                TaskExecutor.GetModellesTaskExecutor(cSplitParts.ModelessDomainName)(() => new PartSplitterTool(document).ApplyConfiguration(new PartConfigurationVM()));
                Assert.Empty(Pieces(document, 20));
                transactionGroup.Assimilate();
            }
            Assert.Equal(12, Pieces(document, 20).Count);
        }
    }
}
