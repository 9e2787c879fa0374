using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GalvoLio.Revit.SmartDimensions.Tests;

/// <summary>
/// The test model, the commands' work run behind their licence gate with the picks queued, and the windows a test
/// answers in turn.
/// </summary>
internal static class Ui
{
    // A 30 x 20 ft house drawn clockwise (exterior faces outside), 1 ft exterior walls, a 0.5 ft interior wall at
    // x = 12; in the south wall 23 (drawn from x = 30 to 0) a 4 ft window at x = 6 (sill 3, height 5) and a 3 ft door
    // at x = 20; grids at x = 0, 12, 30 and y = 0. The plan is the active view; 3 is a section without a work plane.
    private const string Model = @"<model title='Walls' units='Metric'>
<element id='1' class='Level' name='Level 1' elevation='0'/>
<element id='2' class='View' name='Level 1' viewType='FloorPlan'/>
<element id='3' class='View' name='South' viewType='Section' origin='0,-10,0' up='0,0,1'/>
<element id='5' class='WallType' name='Exterior'><param name='Function' storage='Integer' value='1'/></element>
<element id='6' class='WallType' name='Interior'><param name='Function' storage='Integer' value='0'/></element>
<element id='7' class='Family' name='Window' category='OST_Windows'/>
<element id='8' class='FamilySymbol' name='W' family='7' active='true'><param name='Width' storage='Double' value='4'/><param name='Height' storage='Double' value='5'/></element>
<element id='9' class='Family' name='Door' category='OST_Doors'/>
<element id='10' class='FamilySymbol' name='D' family='9' active='true'><param name='Width' storage='Double' value='3'/><param name='Height' storage='Double' value='7'/></element>
<element id='20' class='Wall' type='5' level='1'><param name='Width' storage='Double' value='1'/><line start='0,0,0' end='0,20,0'/></element>
<element id='21' class='Wall' type='5' level='1'><param name='Width' storage='Double' value='1'/><line start='0,20,0' end='30,20,0'/></element>
<element id='22' class='Wall' type='5' level='1'><param name='Width' storage='Double' value='1'/><line start='30,20,0' end='30,0,0'/></element>
<element id='23' class='Wall' type='5' level='1'><param name='Width' storage='Double' value='1'/><line start='30,0,0' end='0,0,0'/></element>
<element id='24' class='Wall' type='6' level='1'><param name='Width' storage='Double' value='0.5'/><line start='12,0,0' end='12,20,0'/></element>
<element id='30' class='FamilyInstance' type='8' level='1' host='23'><param name='Sill Height' storage='Double' value='3'/><point at='6,0,0'/></element>
<element id='31' class='FamilyInstance' type='10' level='1' host='23'><param name='Sill Height' storage='Double' value='0'/><point at='20,0,0'/></element>
<element id='40' class='Grid' name='A'><line start='0,-5,0' end='0,25,0'/></element>
<element id='41' class='Grid' name='B'><line start='12,-5,0' end='12,25,0'/></element>
<element id='42' class='Grid' name='C'><line start='30,-5,0' end='30,25,0'/></element>
<element id='43' class='Grid' name='1'><line start='-5,0,0' end='35,0,0'/></element>
</model>";

    /// <summary>
    /// The model, opened with no presets or remembered options saved yet.
    /// </summary>
    public static UIApplication OpenModel()
    {
        foreach (string file in new[] { PreselectedWallDimensioningXML.xmlFileName, "PreselectedCategoriesDimensioning.xml", "WallDimensionProfiles.xml" })
            ApplicationData.DeleteFile(file);
        string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".xml");
        File.WriteAllText(path, Model);
        var uiApp = new UIApplication(new Autodesk.Revit.ApplicationServices.Application());
        uiApp.OpenAndActivateDocument(path);
        return uiApp;
    }

    public static List<Dimension> Dimensions(this UIApplication uiApp) =>
        new FilteredElementCollector(uiApp.ActiveUIDocument.Document).OfClass(typeof(Dimension)).Cast<Dimension>().ToList();

    /// <summary>
    /// The lengths of the dimension's segments (of its one segment), from the start of its line.
    /// </summary>
    public static double[] Lengths(this Dimension dimension) => dimension.NumberOfSegments == 0
        ? new[] { Math.Round(dimension.Value.Value, 6) }
        : dimension.Segments.Select(s => Math.Round(s.Value.Value, 6)).ToArray();

    public static long[] ElementIds(this Dimension dimension) => dimension.References.Select(r => r.ElementId.Value).ToArray();

    /// <summary>
    /// Runs the command's work as its command does once the licence check passes: the picks are answered in
    /// turn, and so are its windows.
    /// </summary>
    public static void Run(UIApplication uiApp, string action, string[] picks, params Step[] steps)
    {
        foreach (string pick in picks)
            uiApp.ActiveUIDocument.Selection.QueuePick(pick);
        Answer(() => new Core.Core { uiApp = uiApp, action = action }.StartProtected(), steps);
    }

    /// <summary>
    /// Types the name into the name window and presses OK.
    /// </summary>
    public static Step OnName(string name) => OnNamed("FormGetValue", f =>
    {
        f.Find<TextBox>("textBoxValue").Text = name;
        f.Press("buttonOK");
    });
}
