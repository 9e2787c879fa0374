/*
 * Drives the Manage Viewports command through its dialogs and then checks the sheets it leaves
 * behind. Each test opens a fresh model through UIApplicationHolder and passes Run a series of
 * steps, each of which acts on the next form of the type it names. Press, Rules and Pick answer
 * the browser, the placement settings dialog and the view or sheet picker, and the last step
 * closes the browser form. SheetPoint maps a model point onto sheet coordinates, so a placement by
 * origin can be checked by comparing the same point before and after.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.Extentions.Common.Forms;
using GalvoLio.Revit.SmartSheets.Classes;
using GalvoLio.Revit.SmartSheets.Forms;
using Xunit;
using static GalvoLio.Revit.SmartSheets.Tests.Ui;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.SmartSheets.Tests;

/// <summary>
/// The viewport manager (Manage viewports): its browser's columns and its four buttons on the selected viewports.
/// </summary>
public class ViewportManagerTests
{
    /// <summary>
    /// The options of the placement settings dialog: the named ones on, the others off.
    /// </summary>
    private static Step Rules(params string[] on) => On<FormRuleParameters>(f =>
    {
        // Row i of the grid is taken to stand for RuleParameters[i], and column 1 is the option's
        // on/off cell. Calling Rules() with no names switches every option off.
        for (int i = 0; i < f.ParameterSet.RuleParameters.Count; i++)
            f.dgData.Rows[i].Cells[1].Value = on.Contains(f.ParameterSet.RuleParameters[i].Name);
        // OK is pressed only after every row is set, so the dialog reads the whole set of options
        // at once.
        f.Press("buttonOK");
    });

    /// <summary>
    /// Selects the rows of the list dialog whose first cell's text is one of the names and
    /// deselects every other row, then confirms with OK. The dialog title is not checked.
    /// </summary>
    private static Step Pick(params string[] names) => On<FormShowData>(f =>
    {
        // ClearSelection also drops any selected cells, which the loop below does not touch,
        // because it sets only whole-row selection.
        f.dataGrid.ClearSelection();
        foreach (DataGridViewRow row in f.dataGrid.Rows)
            row.Selected = names.Contains(row.Cells[0].Value.ToString());
        f.Press("buttonOK");
    });

    /// <summary>
    /// Selects the viewports in the browser and presses the button.
    /// </summary>
    private static Step Press(string button, params long[] viewports) => On<FormModifyElementsGroupingByParameters>(f =>
    {
        // The numbers are viewport element ids, the same ids the browser's hidden AGAElementHid
        // cell holds.
        f.Find<DataGridView>("dataGridView").Select(viewports);
        f.Press(button);
    });

    /// <summary>
    /// Used as the last step, after the action has finished and the browser is shown again.
    /// </summary>
    private static Step Close() => Reopened<FormModifyElementsGroupingByParameters>(f => f.Close());

    /// <summary>
    /// Where a model point shows on the viewport's sheet.
    /// </summary>
    private static UV SheetPoint(Viewport viewport, XYZ point)
    {
        // The point's offset from the view origin is projected on the view's right and up
        // directions and divided by the scale, which turns model length into sheet length. The
        // result is then shifted by the viewport box's minimum, less the view outline's minimum.
        // For example, with a projection of 5, a scale of 100, a box minimum X of 1 and an outline
        // minimum U of -0.2, U is 1 + 0.05 + 0.2 = 1.25.
        View view = viewport.ViewOf();
        XYZ local = point - view.Origin;
        return new UV(viewport.GetBoxOutline().MinimumPoint.X + local.DotProduct(view.RightDirection) / view.Scale - view.Outline.Min.U,
            viewport.GetBoxOutline().MinimumPoint.Y + local.DotProduct(view.UpDirection) / view.Scale - view.Outline.Min.V);
    }

    /// <summary>
    /// Single throws if the sheet has no viewport of that view name, or more than one, so a test
    /// fails at once when a placement is missing or doubled.
    /// </summary>
    private static Viewport ViewportOf(UIApplicationHolder model, long sheet, string view) => model.App.Get<ViewSheet>(sheet).Viewports().Single(v => v.ViewOf().Name == view);

    /// <summary>
    /// The field initializer opens a new model for each holder, so each test works on an untouched
    /// copy.
    /// </summary>
    private class UIApplicationHolder
    {
        public Autodesk.Revit.UI.UIApplication App = OpenModel();
    }

    [Fact]
    public void TheBrowserShowsEachViewportsViewTypeViewAndSheetAndItsButtonsWaitForASelection()
    {
        var model = new UIApplicationHolder();
        Run(model.App, Core.Core.ActionManageViewports, On<FormModifyElementsGroupingByParameters>(f =>
        {
            Assert.Equal("Manage Viewports", f.Text);
            var grid = f.Find<DataGridView>("dataGridView");
            // The row is found through the hidden AGAElementHid cell, which holds an
            // ElementInfoCS, rather than by position, because the row order is not checked here.
            var row = grid.Rows.Cast<DataGridViewRow>().Single(r => ((GalvoLio.ElementExtentions.ElementInfoCS)r.Cells["AGAElementHid"].Value).Element.Id.Value == 32);
            Assert.Equal(new object[] { "Section", "Section 1", "Sections", "A102" },
                new[] { "View Type", "View Name", "Sheet Name", "Sheet Number" }.Select(c => row.Cells[c].Value));
            // After clearing, SelectionDone makes the form react to the empty selection, which
            // disables the button.
            grid.ClearSelection();
            grid.SelectionDone();
            Assert.False(f.IsEnabled("buttonUsingSelectedViewports"));
            grid.Select(32);
            Assert.True(f.IsEnabled("buttonUsingSelectedViewports"));
            f.Close();
        }));
    }

    [Fact]
    public void ReplaceUsingSelectedViewportsPutsTheChosenViewWhereTheModelOriginsLineUp()
    {
        var model = new UIApplicationHolder();
        XYZ origin = XYZ.Zero;
        // Measured before the run, because with DeleteViewport on, the Level 1 viewport (22) is
        // removed by the replacement.
        UV before = SheetPoint(ViewportOf(model, 20, "Level 1"), origin);
        Run(model.App, Core.Core.ActionManageViewports,
            Press("buttonUsingSelectedViewports", 22),
            Pick("Floor Plan (1:50) : Level 2"),
            Rules(GlobalConstantsSS.RuleParameterName_Scale, GlobalConstantsSS.RuleParameterName_PlacementMethodOrigin, GlobalConstantsSS.RuleParameterName_DeleteViewport),
            On<FormViewMapping>(f => f.Press("buttonOK")),
            Close());

        // Viewport 22 is gone because DeleteViewport was among the chosen options.
        Assert.Null(model.App.Doc().GetElement(new ElementId(22)));
        Viewport placed = ViewportOf(model, 20, "Level 2");
        // The pick lists Level 2 at 1:50, yet the placed view is expected at scale 100, the result
        // asserted with the Scale option on.
        Assert.Equal(100, placed.ViewOf().Scale);
        // Compared as text, so the origin's position on the sheet must agree as printed before and
        // after the replacement.
        Assert.Equal(before.ToString(), SheetPoint(placed, origin).ToString());
    }

    [Fact]
    public void ReplaceUsingAllViewportsLinesUpTheSectionsModelOrigins()
    {
        var model = new UIApplicationHolder();
        Run(model.App, Core.Core.ActionManageViewports,
            Press("buttonUsingAllViewports", 32),
            Rules(GlobalConstantsSS.RuleParameterName_PlacementMethodOrigin),
            On<FormViewAllMapping>(f =>
            {
                // Row 1, column 1 of the mapping grid is set to the Section 2 entry, taken from
                // the column's own items so that the combo cell accepts it.
                var cell = (DataGridViewComboBoxCell)f.Find<DataGridView>("dgMap").Rows[1].Cells[1];
                cell.Value = ((DataGridViewComboBoxColumn)cell.OwningColumn).Items.Cast<ViewInfo>().Single(v => v.Name == "Section 2");
                f.Press("buttonOK");
            }),
            Close());

        // With only the origin option on, the new Section 2 viewport must show the model origin
        // where Section 1 shows it.
        Assert.Equal(SheetPoint(ViewportOf(model, 30, "Section 1"), XYZ.Zero).ToString(), SheetPoint(ViewportOf(model, 30, "Section 2"), XYZ.Zero).ToString());
    }

    [Fact]
    public void ReplaceUsingAllViewportsPutsEachViewUnderItsOwnColumnsTemplate()
    {
        var model = new UIApplicationHolder();
        Run(model.App, Core.Core.ActionManageViewports,
            Press("buttonUsingAllViewports", 22, 32),
            Rules(GlobalConstantsSS.RuleParameterName_DeleteViewport),
            On<FormViewAllMapping>(f =>
            {
                var grid = f.Find<DataGridView>("dgMap");
                // With two viewports selected, the grid has a column for each, so the Section 1
                // column is found by its header text rather than by index.
                var column = grid.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText.Contains("Section 1"));
                var cell = (DataGridViewComboBoxCell)grid.Rows[1].Cells[column.Index];
                cell.Value = ((DataGridViewComboBoxColumn)column).Items.Cast<ViewInfo>().Single(v => v.Name == "Section 2");
                f.Press("buttonOK");
            }),
            Close());

        // Sheet 20 keeps its own viewports because nothing is mapped in the Level 1 column. They
        // are sorted because their order is not fixed.
        Assert.Equal(new[] { "Legend 1", "Level 1" }, model.App.Get<ViewSheet>(20).Viewports().Select(v => v.ViewOf().Name).OrderBy(n => n));
        // Section 1's viewport was deleted (DeleteViewport) and Section 2 now sits alone on sheet
        // 30.
        Assert.Equal(new[] { "Section 2" }, model.App.Get<ViewSheet>(30).Viewports().Select(v => v.ViewOf().Name));
    }

    [Fact]
    public void PlaceOnExistingSheetsPlacesCopiesOfPlacedViewsAndTheLegends()
    {
        var model = new UIApplicationHolder();
        // Stays null unless the OnLog step runs, in which case Equal fails against the expected
        // list.
        List<string> log = null;
        Run(model.App, Core.Core.ActionManageViewports,
            Press("buttonPlaceOnExistingSheets", 22),
            Rules(),
            Pick("A102 - Sections"),
            OnLog(messages => log = messages),
            Close());

        // Level 1 already has a viewport, so a copy of the view is placed instead, and the log
        // names the copy.
        Assert.Equal(new[] { "The view Level 1 is on a sheet already: its copy Level 1 Copy 1 is placed." }, log);
        // The expected order is Section 1, which was already there, then the placed copy, then the
        // legend.
        Assert.Equal(new[] { "Section 1", "Level 1 Copy 1", "Legend 1" }, model.App.Get<ViewSheet>(30).Viewports().Select(v => v.ViewOf().Name));
        Assert.Equal(new XYZ(1, 0.8, 0).ToString(), ViewportOf(model, 30, "Level 1 Copy 1").GetBoxCenter().ToString());
    }

    [Fact]
    public void PlaceNewViewportsPutsEachViewOnItsSheetAtItsTemplateViewportAndRefusesATemplateTwiceOnASheet()
    {
        var model = new UIApplicationHolder();
        string refusal = null;
        Run(model.App, Core.Core.ActionManageViewports,
            Press("buttonPlaceNewViewports", 22, 32),
            Rules(),
            Pick("Floor Plan (1:50) : Level 2", "Section (1:50) : Section 2"),
            On<ViewSheetForm_New>(f => f.Press("okButton")),
            OnMessage(text => refusal = text),
            On<ViewSheetForm_New>(f =>
            {
                var row = f.Find<DataGridView>("mapGrid").Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells["ViewColumn"].Value == "Section (1:50) : Section 2");
                row.Cells["SheetColumn"].Value = "A102 - Sections";
                row.Cells["ViewportColumn"].Value = model.App.Get<Viewport>(32).UniqueId;
                f.Press("okButton");
            }),
            Close());

        Assert.Equal("A sheet has the same template viewport more than once.", refusal);
        // Level 2 lands at the centre (1, 0.8) also expected for the placed copy of Level 1.
        Assert.Equal(new XYZ(1, 0.8, 0).ToString(), ViewportOf(model, 20, "Level 2").GetBoxCenter().ToString());
        Assert.Equal(new XYZ(1, 1, 0).ToString(), ViewportOf(model, 30, "Section 2").GetBoxCenter().ToString());
    }

    [Fact]
    public void CancelledSettingsLeaveTheModelAsItWas()
    {
        var model = new UIApplicationHolder();
        // Counting every element before and after shows that closing the settings dialog created
        // and deleted nothing.
        int count = new FilteredElementCollector(model.App.Doc()).GetElementCount();
        Run(model.App, Core.Core.ActionManageViewports,
            Press("buttonPlaceNewViewports", 22),
            On<FormRuleParameters>(f => f.Close()),
            On<FormModifyElementsGroupingByParameters>(f => f.Close()));

        Assert.Equal(count, new FilteredElementCollector(model.App.Doc()).GetElementCount());
    }
}
