using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementExtentions;
using Xunit;
using View = Autodesk.Revit.DB.View;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GalvoLio.Revit.SmartSheets.Tests;

/// <summary>
/// The test model, the commands' work run behind their licence gate, and the windows a test answers in turn.
/// </summary>
internal static class Ui
{
    // Sheet A101 "Plans": title block, viewport 22 of plan "Level 1" (main view), legend viewport 23, schedule 24.
    // Sheet A102 "Sections": viewport 32 of "Section 1". Sheet B101: viewport 42 of the assembly's 3D view 18.
    // Not placed: plan "Level 2", ceiling plan "Level 1", "Section 2", the assembly's 3D view 19.
    private const string Model = @"<model title='Sheets' units='Metric'>
<element id='1' class='Level' name='Level 1' elevation='0'/>
<element id='3' class='Family' name='A1 metric' category='OST_TitleBlocks'/>
<element id='4' class='FamilySymbol' name='A1' family='3' active='true'/>
<element id='5' class='ElementType' name='Title w Line' category='OST_Viewports'/>
<element id='10' class='View' name='Level 1' viewType='FloorPlan' scale='100' crop='-30,-20,30,20'>
 <param name='Title on Sheet' bip='VIEW_DESCRIPTION' storage='String' value='Ground floor'/>
 <param name='Main View' storage='Integer' value='1' spec='autodesk.spec:spec.bool-1.0.0'/></element>
<element id='11' class='View' name='Level 2' viewType='FloorPlan' scale='50' origin='5,5,10' crop='-20,-15,25,15' detailLevel='Coarse'>
 <param name='Title on Sheet' bip='VIEW_DESCRIPTION' storage='String' value='First floor'/>
 <param name='Sheet Name from Title on Sheet' storage='Integer' value='1' spec='autodesk.spec:spec.bool-1.0.0'/></element>
<element id='12' class='View' name='Level 1' viewType='CeilingPlan' scale='100' crop='-30,-20,30,20'/>
<element id='13' class='View' name='Section 1' viewType='Section' scale='50' origin='0,-10,0' up='0,0,1' crop='-20,0,20,12'/>
<element id='14' class='View' name='Section 2' viewType='Section' scale='50' origin='0,10,0' right='-1,0,0' up='0,0,1' crop='-20,0,20,12'/>
<element id='15' class='View' name='Legend 1' viewType='Legend' scale='50' crop='-5,-5,5,5'/>
<element id='17' class='ViewSchedule' name='Door Schedule'/>
<element id='20' class='ViewSheet' name='Plans' number='A101'><param name='Scale' storage='String' value=''/></element>
<element id='21' class='FamilyInstance' type='4' ownerView='20'><point at='0,0,0'/></element>
<element id='22' class='Viewport' type='5' ownerView='20' view='10' center='1,0.8,0'/>
<element id='23' class='Viewport' type='5' ownerView='20' view='15' center='2.4,0.3,0'/>
<element id='24' class='ScheduleSheetInstance' ownerView='20' schedule='17' at='2.2,1.6,0'/>
<element id='30' class='ViewSheet' name='Sections' number='A102'><param name='Scale' storage='String' value=''/></element>
<element id='32' class='Viewport' type='5' ownerView='30' view='13' center='1,1,0'/>
<element id='18' class='View3D' name='Assembly 1' assembly='1' crop='-5,-5,5,5'/>
<element id='19' class='View3D' name='Assembly 2' assembly='1' crop='-5,-5,5,5'/>
<element id='40' class='ViewSheet' name='Assembly' number='B101'/>
<element id='42' class='Viewport' ownerView='40' view='18' center='1,1,0'/>
</model>";

    public static UIApplication OpenModel()
    {
        string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".xml");
        File.WriteAllText(path, Model);
        var uiApp = new UIApplication(new Autodesk.Revit.ApplicationServices.Application());
        uiApp.OpenAndActivateDocument(path);
        return uiApp;
    }

    public static Document Doc(this UIApplication uiApp) => uiApp.ActiveUIDocument.Document;

    public static T Get<T>(this UIApplication uiApp, long id) where T : Element => (T)uiApp.Doc().GetElement(new ElementId(id));

    public static List<ViewSheet> Sheets(this UIApplication uiApp) =>
        new FilteredElementCollector(uiApp.Doc()).OfClass(typeof(ViewSheet)).Cast<ViewSheet>().OrderBy(s => s.SheetNumber).ToList();

    public static List<Viewport> Viewports(this ViewSheet sheet) =>
        sheet.GetAllViewports().Select(id => (Viewport)sheet.Document.GetElement(id)).ToList();

    public static View ViewOf(this Viewport viewport) => (View)viewport.Document.GetElement(viewport.ViewId);

    /// <summary>
    /// Runs the command's work as its command does once the licence check passes, answering its windows in turn.
    /// </summary>
    public static void Run(UIApplication uiApp, string action, params Step[] steps)
    {
        Answer(() => new Core.Core { uiApp = uiApp, action = action }.StartProtected(), steps);
    }

    /// <summary>
    /// The log window: its messages are checked, then it is closed.
    /// </summary>
    public static Step OnLog(Action<List<string>> check) => OnNamed("FormLoggerByDataTable", f =>
    {
        check(((DataTable)((DataGridView)f.Controls[0]).DataSource).Rows.Cast<DataRow>().Select(r => (string)r["Message"]).ToList());
        f.Close();
    });

    public static bool IsEnabled(this Control container, string buttonName) => container.Controls.Find(buttonName, true).Single().Enabled;

    /// <summary>
    /// Selects the rows of the browser's grid whose elements have the ids (or the grid rows that fit).
    /// </summary>
    public static void Select(this DataGridView grid, params long[] ids)
    {
        grid.ClearSelection();
        foreach (DataGridViewRow row in grid.Rows)
            if ((row.Cells["AGAElementHid"].Value as ElementInfoCS) is ElementInfoCS info && ids.Contains(info.Element.Id.Value))
                foreach (DataGridViewCell cell in row.Cells)
                    cell.Selected = cell.Visible;
        grid.SelectionDone();
    }

    /// <summary>
    /// Tells the grid's listeners that its selection changed, as a click does (Mono's grid doesn't when code selects).
    /// </summary>
    public static void SelectionDone(this DataGridView grid) =>
        typeof(DataGridView).GetMethod("OnSelectionChanged", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(grid, new object[] { EventArgs.Empty });
}
