using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using GalvoLio.Revit.SmartDimensions.Forms;
using Xunit;
using static GalvoLio.Revit.SmartDimensions.Tests.Ui;

namespace GalvoLio.Revit.SmartDimensions.Tests;

/// <summary>
/// Wall dimensioning (several walls) and the legacy single wall dimensioning, through the dimensioning engine.
/// </summary>
public class WallDimensioningTests
{
    [Fact]
    public void OpeningsAreChainedBetweenTheOuterFacesOfTheCornerWallsAndTheOptionsAreRestored()
    {
        var uiApp = OpenModel();
        // The window 30 is no wall: the pick is refused and the next one taken.
        Run(uiApp, "MultipleWallsDimensioning", new[] { "30", "23", "Esc", "15:-5:0" },
            On<WallDimensioning>(f =>
            {
                f.Find<CheckBox>("cbIntersectingOpenings").Checked = true;
                f.Press("buttonOK");
            }));

        var dimension = Assert.Single(uiApp.Dimensions());
        // From the east wall's outer face (x = 30.5) along the south wall to the west wall's (x = -0.5).
        Assert.Equal(new[] { 9, 3, 10.5, 4, 4.5 }, dimension.Lengths());
        Assert.Equal(new long[] { 22, 31, 31, 30, 30, 20 }, dimension.ElementIds());
        Assert.Equal(new XYZ(30.5, -5, 0).ToString(), dimension.Curve.GetEndPoint(0).ToString());
        Assert.Equal(new ElementId(2), dimension.OwnerViewId);

        Run(uiApp, "MultipleWallsDimensioning", new string[0],
            On<WallDimensioning>(f =>
            {
                Assert.True(f.Find<CheckBox>("cbIntersectingOpenings").Checked);
                Assert.False(f.Find<CheckBox>("cbIntersectingWalls").Checked);
                f.Close();
            }));
    }

    [Fact]
    public void SeparateLinesPutTheWallEndsAndGridsOnASecondLineBeyondTheFirst()
    {
        var uiApp = OpenModel();
        Run(uiApp, "MultipleWallsDimensioning", new[] { "23", "Esc", "15:-5:0" },
            On<WallDimensioning>(f =>
            {
                f.Find<CheckBox>("cbIntersectingWalls").Checked = true;
                f.Find<CheckBox>("cbIntersectingGrids").Checked = true;
                f.Find<CheckBox>("cbSeparateDimensionLines").Checked = true;
                f.Press("buttonOK");
            }));

        var dimensions = uiApp.Dimensions();
        Assert.Equal(2, dimensions.Count);
        // The walls that meet the south wall: the east, interior and west walls' faces.
        Assert.Equal(new[] { 1, 17.25, 0.5, 11.25, 1 }, dimensions[0].Lengths());
        Assert.Equal(new[] { 0.5, 18, 12, 0.5 }, dimensions[1].Lengths());
        Assert.Equal(new long[] { 22, 42, 41, 40, 20 }, dimensions[1].ElementIds());
        Assert.True(dimensions[1].Curve.GetEndPoint(0).Y < -5);
    }

    [Fact]
    public void SingleWallDimensioningGivesTheSectionAWorkPlaneAndMeasuresTheWallBetweenItsCorners()
    {
        var uiApp = OpenModel();
        var section = (Autodesk.Revit.DB.View)uiApp.ActiveUIDocument.Document.GetElement(new ElementId(3));
        uiApp.ActiveUIDocument.ActiveView = section;
        // The first point can't be picked without a work plane: the wall is picked again once the view has one.
        Run(uiApp, "SingleWallDimensioning", new[] { "23", "23", "15:-10:4" },
            On<WallDimensioningBackup>(f => f.Press("buttonOK")));

        Assert.NotNull(section.SketchPlane);
        Assert.Equal(new XYZ(0, -1, 0).ToString(), section.SketchPlane.GetPlane().Normal.ToString());
        var dimension = Assert.Single(uiApp.Dimensions());
        Assert.Equal(31, dimension.Value);
        Assert.Equal(section.Id, dimension.OwnerViewId);
    }
}
