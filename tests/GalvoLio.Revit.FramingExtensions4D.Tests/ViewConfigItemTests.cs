/*
 * Checks two pieces: how ViewConfigItem names an assembly view when the wanted name is taken, and
 * how a type recorded in a configuration but absent from the project is matched. The naming test
 * renames inside its own transaction and reads the result back from the static AssemblyErrorLoger
 * list.
 */
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Forms.AssemblyErrorReport;
using GalvoLio.WorkshopDrawings.Assembly.Log;
using Xunit;
using static GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.OpeningModel.Configurations.LayeredTypes;

namespace GalvoLio.Revit.FramingExtensions4D.Tests;

/// <summary>
/// Naming an assembly's views, and the type a configuration names but the project lacks.
/// </summary>
public class ViewConfigItemTests
{
    private static Document OpenModel()
    {
        // Writes a two-view model to a temp file: "Front" as element 1 and "Section 2" as element
        // 2, so naming view 2 "Front" must clash.
        var path = Path.GetTempFileName();
        File.WriteAllText(path, "<model title='Model' units='Metric'>" +
            "<element id='1' class='View' name='Front' viewType='Section'/>" +
            "<element id='2' class='View' name='Section 2' viewType='Section'/></model>");
        return new Autodesk.Revit.ApplicationServices.Application().OpenDocumentFile(path);
    }

    [Fact]
    public void ATakenNameGivesTheViewTheNextFreeNameAndAWarning()
    {
        var doc = OpenModel();
        var view = (View)doc.GetElement(new ElementId(2));
        // The error log is static and shared across calls, so it is cleared first; otherwise
        // Single() could see entries from earlier tests.
        AssemblyErrorLoger.Items.Clear();
        bool result;
        using (var t = new Transaction(doc, "Name"))
        {
            t.Start();
            result = new ViewConfigItem().SetViewName(view, "Front", "", true);
            t.Commit();
        }

        // A clash makes SetViewName return false, yet the view is still renamed to the next free
        // name, "Front1", and one warning naming the wanted name is logged.
        Assert.False(result);
        Assert.Equal("Front1", view.Name);
        var entry = AssemblyErrorLoger.Items.Single();
        Assert.Equal((ReportItemType.Warning, view.Id, "The view could not be named 'Front'."), entry);
    }

    [Fact]
    public void AMissingTypeIsTheStoredTypeOfTheSameNameFamilyAndId()
    {
        var stored = new SerializedType { TypeName = "45x95", TypeFamilyName = "Timber", TypeUID = "u1", Width = 0.15 };
        var missing = new OriginalTypeInfoNotFoundInCurrentProject(stored);

        // Widths 0.15 and 0.3 differ yet still match, so the match is made on name, family and
        // UID; a different UID fails and null gives false.
        Assert.True(missing.IsEqaulTo(new SerializedType { TypeName = "45x95", TypeFamilyName = "Timber", TypeUID = "u1", Width = 0.3 }));
        Assert.False(missing.IsEqaulTo(new CommonTypeInfoBase { TypeName = "45x95", TypeFamilyName = "Timber", TypeUID = "u2" }));
        Assert.False(missing.IsEqaulTo((SerializedType)null));
    }
}
