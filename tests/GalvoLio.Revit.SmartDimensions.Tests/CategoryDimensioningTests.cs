/*
 * Drives the categories dimensioning command through its window on the shared wall model and
 * checks both the dimensions it inserts and the presets it persists. Run queues the picks (wall
 * 23, then Esc, then a point) and answers each window in turn with the given steps. The persisted
 * settings are then read back through DataSetSerializationInfo.GetPersited.
 */
using System.Data;
using System.Linq;
using System.Windows.Forms;
using GalvoLio.Revit.SmartDimensions.Data;
using GalvoLio.Revit.SmartDimensions.Forms;
using Xunit;
using static GalvoLio.Revit.SmartDimensions.Tests.Ui;

namespace GalvoLio.Revit.SmartDimensions.Tests;

/// <summary>
/// Dimensioning by category: the categories grid, its presets, and the dimensions of the chosen categories.
/// </summary>
public class CategoryDimensioningTests
{
    /// <summary>
    /// Counts the grid's rows, which follow the discipline filter on the DataView rather than the
    /// full table behind it.
    /// </summary>
    private static int VisibleRows(Form form) => form.Find<DataGridView>("dgData").Rows.Count;

    [Fact]
    public void TheDefaultPresetDimensionsDoorsAndWindowsByTheirSidesBetweenTheWallEnds()
    {
        var uiApp = OpenModel();
        Run(uiApp, "CategoriesDimensioning", new[] { "23", "Esc", "15:-5:0" },
            On<FormCategoryShowDataForm>(f =>
            {
                var rows = ((DataView)f.Find<DataGridView>("dgData").DataSource).Table.Rows.Cast<DataRow>();
                Assert.Equal(new[] { "Doors", "Windows" }, rows.Where(r => (bool)r["Auto Dimension"]).Select(r => (string)r["Category Name"]));
                // Only the categories of every discipline (grids, generic models) stay when no discipline is shown.
                Assert.Equal(15, VisibleRows(f));
                f.Find<CheckBox>("checkBoxArchitectural").Checked = false;
                f.Find<CheckBox>("checkBoxStructural").Checked = false;
                f.Find<CheckBox>("checkBoxMechanical").Checked = false;
                // Clearing the architectural, structural and mechanical boxes drops the 15 rows to
                // 2; checking the architectural box again brings the count back to 8.
                Assert.Equal(2, VisibleRows(f));
                f.Find<CheckBox>("checkBoxArchitectural").Checked = true;
                Assert.Equal(8, VisibleRows(f));
                f.Press("buttonInsertDimension");
            }));

        // One dimension line (the preset's default): the wall ends and the openings' sides.
        var dimension = Assert.Single(uiApp.Dimensions());
        // The segments run from the east wall's outer face at x = 30.5: 9 to the door's side at
        // 21.5, then the 3 ft door, then 10.5 to the window's side at 8, then the 4 ft window,
        // then 4.5 to the west face at -0.5. That is 31 in all.
        Assert.Equal(new[] { 9, 3, 10.5, 4, 4.5 }, dimension.Lengths());
        var saved = DataSetSerializationInfo.GetPersited();
        Assert.Equal("Default", saved.DefaultTableName);
        // The discipline boxes are remembered as they were left, so mechanical is saved unchecked.
        Assert.False(saved.filteringCategories.Single().mechanical);
    }

    [Fact]
    public void APresetSavedUnderANewNameIsChosenAgainAndAnExistingNameIsNotTakenByRenaming()
    {
        var uiApp = OpenModel();
        Run(uiApp, "CategoriesDimensioning", new string[0],
            On<FormCategoryShowDataForm>(f =>
            {
                var grid = f.Find<DataGridView>("dgData");
                var grids = grid.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells[1].Value == "Grids");
                grids.Cells[2].Value = true;
                // Ticking the third cell of the Grids row also ticks its sixth cell and makes its
                // fifth cell read-only.
                Assert.True((bool)grids.Cells[5].Value);
                Assert.True(grids.Cells[4].ReadOnly);
                f.Press("buttonSaveAs");
            }),
            OnName("Grids"),
            On<FormCategoryShowDataForm>(f => f.Press("buttonRename")),
            OnName("Default"),
            OnMessage(text => Assert.Equal("A configuration of that name exists already.", text)),
            On<FormCategoryShowDataForm>(f => f.Close()));

        var saved = DataSetSerializationInfo.GetPersited();
        // Renaming to Default is refused, so the saved names stay Default and Grids, each with its
        // own dimension-line setting.
        Assert.Equal(new[] { "Default", "Grids" }, saved.Ds.Tables.Cast<DataTable>().Select(t => t.TableName).OrderBy(n => n));
        Assert.Equal(2, saved.oneDimensionLine.Count);
        var grids = saved.Ds.Tables["Grids"].Rows.Cast<DataRow>().Single(r => (string)r["Category Name"] == "Grids");
        Assert.True((bool)grids["Center Line"]);
    }
}
