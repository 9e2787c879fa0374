/*
 * Drives the batch numbering dialog, its wood-framing (CLT) variant, and the add-in's start-up
 * ribbon. Each numbering test opens the sample model and points the static configuration-location
 * delegate of QrBarcodeConfiguration at a fresh temp folder. It then shows the dialog inside a
 * transaction through Answer, where AddRules types rules into the grid and presses Number. The
 * ribbon test calls Package.OnStartup on a new controlled application and reads back the panel,
 * its pulldown and the pulldown's buttons.
 */
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.ApplicationServices;
using Autodesk.Revit.UI;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.BatchNumbering;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.BatchNumbering.Persistance;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.QrBarcode;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;
using GalvoLio.Revit.SortMark.Commands;
using GalvoLio.Utilities.Extensions;
using Xunit;

namespace GalvoLio.Revit.SortMark.Tests
{
    /// <summary>
    /// Batch numbering, its wood-framing (CLT) variant, and the ribbon the add-in's start builds.
    /// </summary>
    public class BatchNumberingAndRibbonTests
    {
        /// <summary>
        /// Types each rule into the new-row line of the rules grid, then numbers.
        /// </summary>
        private static void AddRules(Form form, params SMConfig[] rules)
        {
            var grid = form.Find<DataGridView>("dataGridViewRules");
            foreach (var rule in rules)
            {
                // Putting the current cell on the new-row line starts a new rule row.
                grid.CurrentCell = grid.Rows[grid.NewRowIndex].Cells[nameof(SMConfig.Category)];
                // The row index is read once and reused for the remaining columns of the same
                // rule. After the first edit the grid adds a new empty line below, so NewRowIndex
                // no longer points at this row.
                var row = grid.CurrentCellAddress.Y;
                foreach (var (column, text) in new[] { (nameof(SMConfig.Category), rule.Category), (nameof(SMConfig.ParameterName), rule.ParameterName),
                    (nameof(SMConfig.Prefix), rule.Prefix), (nameof(SMConfig.StartNumber), rule.StartNumber.ToString()) })
                {
                    grid.CurrentCell = grid.Rows[row].Cells[column];
                    // BeginEdit(true) selects the cell's text, so the assignment replaces it
                    // instead of adding to it.
                    grid.BeginEdit(true);
                    grid.EditingControl.Text = text;
                    // EndEdit returns false when the grid rejects the value, so a rule that does
                    // not take fails here rather than later.
                    Assert.True(grid.EndEdit());
                }
            }
            form.Press("buttonNumber");
        }

        [Fact]
        public void BatchNumberingNumbersTheCategoryOfEachRuleAndKeepsTheConfiguration()
        {
            var uiApp = Model.Open();
            var document = uiApp.ActiveUIDocument.Document;
            var folder = Model.TempFolder();
            // The delegate is static, so it stays pointed at this folder after the test, until
            // another test sets it.
            QrBarcodeConfiguration.AcRevitSortMarkCoreCoreGetActiveConfigurationsLocation = () => folder;
            var batch = new ElementBatchNumberingConfig(new DocumentContainer(uiApp));

            var numbered = false;
            // ShowConfig runs inside a transaction because numbering writes parameters. The rooms
            // rule leaves StartNumber unset, and its marks start at 1.
            Answer(() => Model.Change(document, () => numbered = batch.ShowConfig()), OnNamed("BatchNumberingForm", f =>
                AddRules(f, new SMConfig { Category = "OST_Rooms", ParameterName = "Number", Prefix = "R" },
                    new SMConfig { Category = "OST_Sheets", ParameterName = "Sheet Number", Prefix = "A", StartNumber = 101 })));

            Assert.True(numbered);
            // The rooms are numbered in the order 41, 42, 40, not in id order.
            Assert.Equal(new[] { "R1", "R2", "R3" }, new[] { 41, 42, 40 }.Select(id => Model.Text(document, id, "Number")));
            Assert.Equal(new[] { "A101", "A102" }, new[] { 50, 51 }.Select(id => Model.Text(document, id, "Sheet Number")));
            // Both rules are kept together as the single configuration saved.
            Assert.Equal(2, batch.LoadConfigurations().Single().Rules.Count);
        }

        [Fact]
        public void WoodFramingBatchNumberingKeepsTheConfigurationOfEachKindUnderItsName()
        {
            var uiApp = Model.Open();
            var document = uiApp.ActiveUIDocument.Document;
            var folder = Model.TempFolder();
            QrBarcodeConfiguration.AcRevitSortMarkCoreCoreGetActiveConfigurationsLocation = () => folder;
            var kind = BatchNumberingDataContextForCLT.BatchNumeringCltTypes.Types;
            // No configuration is stored for this kind before the dialog is shown.
            Assert.Null(BatchNumberingDataContextForCLT.GetCltTypesGUID(kind));

            var shown = "";
            // The kind's description is passed as the configuration name, and the combo box shows
            // it as "CLT Types".
            Answer(() => Model.Change(document, () => new ElementBatchNumberingConfig(new DocumentContainer(uiApp)).ShowConfigWoodFramingCLT(kind.GetDescription())),
                OnNamed("BatchNumberingForm", f =>
                {
                    shown = f.Find<ComboBox>("comboBoxConfigurations").Text;
                    AddRules(f, new SMConfig { Category = "OST_Doors", ParameterName = "Mark", Prefix = "T" });
                }));

            Assert.Equal("CLT Types", shown);
            // After numbering, the kind resolves to the configuration kept under its name.
            Assert.Equal("CLT Types", BatchNumberingDataContextForCLT.GetCltTypesGUID(kind));
            Assert.Equal(new[] { "T1", "T2", "T3" }, new[] { 12, 13, 14 }.Select(id => Model.Text(document, id, "Mark")));
        }

        [Fact]
        public void TheStartBuildsTheSortMarkRibbon()
        {
            var application = new UIControlledApplication(new ControlledApplication());

            // OnStartup is called directly, with no Revit session, on a ControlledApplication
            // created in the test.
            Assert.Equal(Result.Succeeded, new Package().OnStartup(application));

            var panel = application.GetRibbonPanels("GalvoLio").Single();
            Assert.Equal("Sort Mark", panel.Title);
            var buttons = ((PulldownButton)panel.GetItems().Single()).GetItems();
            // The pulldown holds 17 buttons, and the checks below rely on their fixed positions: 1
            // for Sort Grids, 10 for the QR file location and 16, the last, for help.
            Assert.Equal(17, buttons.Count);
            Assert.Equal(typeof(cSortGrids).FullName, buttons[1].ClassName);
            Assert.Equal("Sort Grids", buttons[1].ItemText);
            Assert.Equal("Renames the grids in order", buttons[1].ToolTip);
            Assert.NotNull(buttons[1].ToolTipImage);
            Assert.Equal(typeof(cQrBarcodeFileLocation).FullName, buttons[10].ClassName);
            Assert.Equal(typeof(cEHelp).FullName, buttons[16].ClassName);
        }
    }
}
