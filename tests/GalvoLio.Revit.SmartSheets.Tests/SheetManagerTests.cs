/*
 * Drives the Manage sheets window on the shared sheet model. Each test selects sheets in the
 * browser grid by element id, presses a button and answers the windows that follow, then checks
 * the document's sheets. The tests expect the manager window to come back after each action and
 * close it to finish. The Select extension raises the grid's selection-changed event itself so the
 * buttons update. The last test calls the command class instead of its work and expects the
 * licence check to fail.
 */
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.Extentions.Common.Forms;
using GalvoLio.Revit.SmartSheets.Classes;
using GalvoLio.Revit.SmartSheets.Forms;
using Xunit;
using static GalvoLio.Revit.SmartSheets.Tests.Ui;

namespace GalvoLio.Revit.SmartSheets.Tests;

/// <summary>
/// The sheet manager (Manage sheets): its buttons on the sheets selected in its browser.
/// </summary>
public class SheetManagerTests
{
    /// <summary>
    /// Selects the rows whose view display name is among the given names and leaves every other row
    /// unselected.
    /// </summary>
    private static void SelectViews(FormShowData form, params string[] names)
    {
        form.dataGrid.ClearSelection();
        foreach (DataGridViewRow row in form.dataGrid.Rows)
            row.Selected = names.Contains(((ViewInfo)row.Cells[GlobalConstantsSS.ColumnName_ViewInfo].Value).DisplayName);
    }

    [Fact]
    public void CreateNewSheetsPlacesTheMappedViewsWhereTheTemplateViewportsStand()
    {
        var uiApp = OpenModel();
        Run(uiApp, Core.Core.ActionManageSheets,
            On<FormManageSheeets>(f =>
            {
                f.Find<DataGridView>("dataGridView").Select(20);
                f.Press("buttonCreateNewSheets");
            }),
            On<FormRuleParameters>(f => f.Press("buttonOK")),
            On<FormShowData>(f =>
            {
                // Each of the two chosen views becomes a new sheet of its own, laid out on A101's
                // pattern.
                SelectViews(f, "Floor Plan (1:50) : Level 2", "Ceiling Plan (1:100) : Level 1");
                f.Press("buttonOK");
            }),
            On<FormViewMapping>(f => f.Press("buttonOK")),
            Reopened<FormManageSheeets>(f => f.Close()));

        var sheets = uiApp.Sheets().Where(s => s.SheetNumber.StartsWith("A")).ToList();
        // A101 and A102 stay, and the new sheets take the next numbers, A103 and A104.
        Assert.Equal(new[] { "A101", "A102", "A103", "A104" }, sheets.Select(s => s.SheetNumber));
        foreach (var sheet in sheets.Skip(2))
        {
            var viewports = sheet.Viewports();
            // Each new sheet puts its view where A101's plan viewport stands, at (1, 0.8), and
            // keeps the legend as a second viewport. It also uses the template's viewport type 5
            // and takes its view's name.
            Assert.Equal(new XYZ(1, 0.8, 0).ToString(), viewports[0].GetBoxCenter().ToString());
            Assert.Equal("Legend 1", viewports[1].ViewOf().Name);
            Assert.Equal(sheet.Name, viewports[0].ViewOf().Name);
            Assert.Equal(new ElementId(5), viewports[0].GetTypeId());
        }
        Assert.Equal("FloorPlan CeilingPlan", string.Join(" ", sheets.Skip(2).Select(s => s.Viewports()[0].ViewOf().ViewType).OrderBy(t => t)));
    }

    [Fact]
    public void DuplicateSheetCopiesTheSheetWithCopiesOfItsViewsItsLegendAndSchedule()
    {
        var uiApp = OpenModel();
        Run(uiApp, Core.Core.ActionManageSheets,
            On<FormManageSheeets>(f =>
            {
                f.Find<DataGridView>("dataGridView").Select(20);
                f.Press("buttonDuplicateSheet");
            }),
            Reopened<FormManageSheeets>(f => f.Close()));

        var copy = uiApp.Sheets().Single(s => s.SheetNumber == "A103");
        Assert.Equal("Plans", copy.Name);
        // The plan is copied as Level 1 Copy 1, while the legend is placed again as the same view.
        // The schedule and the title block each appear once on the copy.
        Assert.Equal(new[] { "Level 1 Copy 1", "Legend 1" }, copy.Viewports().Select(v => v.ViewOf().Name));
        Assert.Equal(new XYZ(1, 0.8, 0).ToString(), copy.Viewports()[0].GetBoxCenter().ToString());
        Assert.Single(new FilteredElementCollector(uiApp.Doc()).OfClass(typeof(ScheduleSheetInstance)), i => i.OwnerViewId == copy.Id);
        Assert.Single(new FilteredElementCollector(uiApp.Doc()).OfCategory(BuiltInCategory.OST_TitleBlocks).WhereElementIsNotElementType(), e => e.OwnerViewId == copy.Id);
    }

    [Fact]
    public void RenameByViewNamesEachSheetAfterItsTitleItsMainViewOrItsView()
    {
        var uiApp = OpenModel();
        Run(uiApp, Core.Core.ActionManageSheets,
            On<FormManageSheeets>(f =>
            {
                f.Find<DataGridView>("dataGridView").Select(20, 30);
                f.Press("buttonRenameByView");
            }),
            Reopened<FormManageSheeets>(f => f.Close()));

        // Sheet A101 takes its main view's name, Level 1, rather than that view's title Ground
        // floor; A102 takes the name of its only view.
        Assert.Equal(new[] { "Level 1", "Section 1" }, new[] { uiApp.Get<ViewSheet>(20).Name, uiApp.Get<ViewSheet>(30).Name });
    }

    [Fact]
    public void UpdateSheetScaleParameterWritesTheScalesOfTheSheetsViewsToTheSheet()
    {
        var uiApp = OpenModel();
        Run(uiApp, Core.Core.ActionManageSheets,
            On<FormManageSheeets>(f =>
            {
                var grid = f.Find<DataGridView>("dataGridView");
                grid.ClearSelection();
                foreach (DataGridViewRow row in grid.Rows)
                    row.Cells["Scale"].Selected = ((ElementInfoCS)row.Cells["AGAElementHid"].Value).Element.Id.Value != 40;
                grid.SelectionDone();
                f.Press("buttonUpdateSheetsScaleParameters");
                f.BeginInvoke(new System.Action(f.Close));
            }));

        // A101 holds the 1:100 plan and the 1:50 legend, so its Scale reads 1:100, 1:50; the only
        // section on A102 is 1:50.
        Assert.Equal(new[] { "1:100, 1:50", "1:50" }, new[] { uiApp.Get<ViewSheet>(20), uiApp.Get<ViewSheet>(30) }.Select(s => s.LookupParameter("Scale").AsString()));
    }

    [Fact]
    public void TheSheetButtonsFollowTheSelection()
    {
        var uiApp = OpenModel();
        Run(uiApp, Core.Core.ActionManageSheets, On<FormManageSheeets>(f =>
        {
            var grid = f.Find<DataGridView>("dataGridView");
            grid.Select(20, 30);
            // With two sheets selected only renaming is enabled. With B101 alone, creating is
            // enabled while duplicating and scale updating are not.
            Assert.False(f.IsEnabled("buttonCreateNewSheets") || f.IsEnabled("buttonDuplicateSheet"));
            Assert.True(f.IsEnabled("buttonRenameByView"));
            grid.Select(40);
            Assert.True(f.IsEnabled("buttonCreateNewSheets"));
            Assert.False(f.IsEnabled("buttonDuplicateSheet"));
            Assert.False(f.IsEnabled("buttonUpdateSheetsScaleParameters"));
            f.Close();
        }));
    }

    [Fact]
    public void TheCommandsAreRefusedWithoutALicence()
    {
        var uiApp = OpenModel();
        string message = null;
        // The command's own Execute runs the licence check before any work; here the check fails
        // and reports this message.
        Assert.Equal(Autodesk.Revit.UI.Result.Failed, new Commands.ManageSheets().Execute(new Autodesk.Revit.UI.ExternalCommandData(uiApp), ref message, new ElementSet()));
        Assert.Equal("No valid licence for SmartSheets was found.", message);
    }
}
