/*
 * Exercises the wall dimensioning presets window: inserting dimensions by the chosen preset,
 * saving, renaming, deleting and validating presets, and reading them under a comma-decimal
 * culture. Saved reads the presets file back as the form wrote it, so a test can check it while
 * the window is still open or after it closes. Lengths show in the metric model's millimetres,
 * while the file stores them in feet.
 */
using System.Data;
using System.Linq;
using System.Windows.Forms;
using GalvoLio.Revit.SmartDimensions.Data;
using GalvoLio.Revit.SmartDimensions.Forms;
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;
using static GalvoLio.Revit.SmartDimensions.Tests.Ui;

namespace GalvoLio.Revit.SmartDimensions.Tests;

/// <summary>
/// The wall dimensioning presets: the manager, and the dimensions the chosen preset inserts.
/// </summary>
public class PresetsTests
{
    private static DataSetSerializationInfo Saved() =>
        (DataSetSerializationInfo)ApplicationData.DeserializeXml(typeof(DataSetSerializationInfo), PreselectedWallDimensioningXML.xmlFileName, true);

    [Fact]
    public void TheChosenPresetInsertsItsLinesAtItsOffsetsFromTheWallFinish()
    {
        var uiApp = OpenModel();
        Run(uiApp, "WallDimensioningPresets", new[] { "23", "Esc" },
            On<WallDimensioningConfigurationForm>(f =>
            {
                f.Find<ComboBox>("dimensionPresetComboBox").SelectedItem = "External Walls (Outside Dimensioning)";
                f.Press("buttonInsertDimension");
            }));

        var dimensions = uiApp.Dimensions();
        Assert.Equal(3, dimensions.Count);
        // Line 1: wall ends and openings (their sides); line 2: wall ends and grids; line 3: the wall ends; 1 m apart.
        Assert.Equal(new[] { 9, 3, 10.5, 4, 4.5 }, dimensions[0].Lengths());
        // On the grids line the segments are 0.5 from the east face to grid C at x = 30, 18 to
        // grid B at 12, 12 to grid A at 0, and 0.5 on to the west face.
        Assert.Equal(new[] { 0.5, 18, 12, 0.5 }, dimensions[1].Lengths());
        Assert.Equal(new[] { 31.0 }, dimensions[2].Lengths());
        // -3.78 is 3.28 ft (1 m) beyond the south wall's outer face at y = -0.5, and each further
        // line sits another 3.28 ft out.
        Assert.Equal(new[] { -3.78, -7.06, -10.34 }, dimensions.Select(d => System.Math.Round(d.Curve.GetEndPoint(0).Y, 2)));
    }

    [Fact]
    public void PresetsAreSavedRenamedAndDeletedAndShownInTheDocumentsUnits()
    {
        var uiApp = OpenModel();
        Run(uiApp, "WallDimensioningPresets", new string[0],
            On<WallDimensioningConfigurationForm>(f =>
            {
                Assert.Equal("Grids&Walls", f.Find<ComboBox>("dimensionPresetComboBox").SelectedItem);
                Assert.Equal("1000", f.Find<TextBox>("textBoxDimensionOffsetFromWall").Text);
                Assert.Equal("1500", f.Find<TextBox>("tbMeasuringHeight").Text);
                f.Find<TextBox>("textBoxDimensionOffsetFromWall").Text = "500";
                f.Press("buttonSaveAs");
            }),
            OnName("Mine"),
            On<WallDimensioningConfigurationForm>(f => f.Press("buttonRename")),
            OnName("Grids&Walls"),
            OnMessage(text => Assert.Equal("A configuration of that name exists already.", text)),
            On<WallDimensioningConfigurationForm>(f =>
            {
                Assert.Equal("Mine", f.Find<ComboBox>("dimensionPresetComboBox").SelectedItem);
                f.Press("buttonRename");
            }),
            OnName("Ours"),
            On<WallDimensioningConfigurationForm>(f =>
            {
                var saved = Saved();
                // The three built-in presets plus the renamed Mine make four tables, and the unit
                // list grows with them.
                Assert.Equal(4, saved.Ds.Tables.Count);
                Assert.Equal(4, saved.unitTypes.Count);
                // The 500 mm typed before Save as is stored in feet: 500 / 304.8 is about 1.64.
                Assert.Equal(500 / 304.8, saved.dimensionOffsets.Single(o => o.name == "Ours").selectingWidth, 9);
                Assert.Contains(saved.filteringCategoriesAndName, c => c.name == "Ours");
                f.Find<TextBox>("tbMeasuringHeight").Text = "-1";
                // Validation is queued with BeginInvoke so this step returns before the refusal's
                // message box opens, which leaves that box to the next step.
                f.BeginInvoke(new System.Action(() => f.ValidateChildren()));
            }),
            OnMessage(text => Assert.Equal("Please enter a positive number.", text)),
            On<WallDimensioningConfigurationForm>(f =>
            {
                f.Find<TextBox>("tbMeasuringHeight").Text = "1500";
                f.Find<ComboBox>("dimensionPresetComboBox").SelectedItem = "Walls (Internal Dimensioning)";
                // Deleting Walls (Internal Dimensioning) leaves the three names checked below.
                f.Press("buttonDelete");
                f.BeginInvoke(new System.Action(f.Close));
            }));

        var presets = Saved();
        Assert.Equal(new[] { "External Walls (Outside Dimensioning)", "Grids&Walls", "Ours" },
            presets.Ds.Tables.Cast<DataTable>().Select(t => t.TableName).OrderBy(n => n));
        Assert.DoesNotContain(presets.dimensionOffsets, o => o.name == "Walls (Internal Dimensioning)");
        // The category filters are kept one per preset table, so deleting a preset removes both.
        Assert.Equal(presets.Ds.Tables.Count, presets.filteringCategories.Count);
    }

    [Fact]
    public void PresetsReadInACommaCultureShowTheirLengthsAndTakeALabel()
    {
        var uiApp = OpenModel();
        var culture = System.Threading.Thread.CurrentThread.CurrentCulture;
        // Under German culture the comma is the decimal separator. This checks that the saved
        // lengths still show as 1500 and that a label can still be typed in.
        System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
        try
        {
            Run(uiApp, "WallDimensioningPresets", new string[0],
                On<WallDimensioningConfigurationForm>(f =>
                {
                    Assert.Equal("1500", f.Find<TextBox>("tbMeasuringHeight").Text);
                    f.Find<DataGridView>("dgData")[0, 0].Value = "Walls";
                    f.BeginInvoke(new System.Action(f.Close));
                }));
        }
        finally
        {
            // The culture is restored in finally so the later tests, which run one at a time,
            // don't inherit the German culture.
            System.Threading.Thread.CurrentThread.CurrentCulture = culture;
        }
    }
}
