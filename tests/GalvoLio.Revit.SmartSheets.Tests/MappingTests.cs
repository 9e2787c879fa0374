/*
 * Opens the view-mapping dialog directly on template views and a sheet's views, and answers it
 * through the shared step helpers. ViewMap holds one row per sheet and one column per template
 * view, with null where a sheet gets no view for that column.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.Revit.SmartSheets.Classes;
using GalvoLio.Revit.SmartSheets.Forms;
using Xunit;
using static GalvoLio.Revit.SmartSheets.Tests.Ui;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.SmartSheets.Tests;

/// <summary>
/// The dialog that maps views to the template views: one column a template view, one row a sheet.
/// </summary>
public class MappingTests
{
    private static List<ViewInfo> Infos(Autodesk.Revit.UI.UIApplication uiApp, params long[] ids) =>
        ids.Select(id => ViewManager.GetInfo(uiApp.Get<View>(id))).ToList();

    [Fact]
    public void GroupingByTypePutsEachViewUnderTheTemplateOfItsType()
    {
        var uiApp = OpenModel();
        CommonUiApplication.Application = uiApp;
        var form = new FormViewMapping(Infos(uiApp, 10, 13), new SheetGeneratorInfo { Views = Infos(uiApp, 14, 11, 12) });
        Answer(() => form.ShowDialog(), On<FormViewMapping>(f =>
        {
            ((CheckBox)f.Controls.Find("checkBoxGroupViewsByType", true).Single()).Checked = true;
            f.Press("buttonOK");
        }));

        // The template columns are plan 10 and section 13. Level 2 and Section 2 share the first
        // sheet, and the ceiling plan gets a sheet of its own with no section.
        Assert.Equal(new[] { "Level 2|Section 2", "Level 1|" }, form.ViewMap.Select(row => string.Join("|", row.Select(v => v?.Name))));
        Assert.True(form.ViewMap[0][0].isMainView);
    }

    [Fact]
    public void ASheetWithTwoAssembly3DViewsIsRefused()
    {
        var uiApp = OpenModel();
        CommonUiApplication.Application = uiApp;
        string refusal = null;
        var form = new FormViewMapping(Infos(uiApp, 10, 11), new SheetGeneratorInfo { Views = Infos(uiApp, 18, 19) }, true);
        Answer(() => form.ShowDialog(),
            On<FormViewMapping>(f => f.Press("buttonOK")),
            OnMessage(text => refusal = text),
            On<FormViewMapping>(f => f.Press("buttonCancel")));

        // Both 3D views of assembly 1 on one sheet are refused, and cancelling afterwards leaves
        // the dialog's result as Cancel.
        Assert.Equal("A sheet can hold only one 3D view of an assembly.", refusal);
        Assert.Equal(DialogResult.Cancel, form.DialogResult);
    }
}
