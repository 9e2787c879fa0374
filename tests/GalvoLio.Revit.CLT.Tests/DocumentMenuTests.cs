/*
 * Exercises the document menu's view model on the sample opened by Model.Open. It first lists the
 * menu's buttons for both values of the oak flag, then clicks tools through Model.Click and checks
 * the marks, assemblies, tags and configuration values they leave behind. Each test opens a fresh
 * document, so ids such as 31, 50 and 51 name the same sample elements every time. The selection
 * is set with Select and pick answers are queued with Pick before each click. Edits made by the
 * tests themselves run inside Change or an explicit Transaction, as Revit requires for model
 * changes.
 */
using System;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.CLT.UI.ViewModels;
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;
using static GalvoLio.Revit.CLT.Tests.Model;

namespace GalvoLio.Revit.CLT.Tests;

/// <summary>
/// The Document menu: its buttons, and the tools it starts on the sample.
/// </summary>
public class DocumentMenuTests
{
    /// <summary>
    /// Reads the element's Mark parameter as text. The sort tools write their sequence numbers
    /// there, so the sort assertions compare these strings.
    /// </summary>
    private static string Mark(UIApplication uiApp, long id) =>
        uiApp.Get(id).get_Parameter(BuiltInParameter.ALL_MODEL_MARK).AsString();

    [Fact]
    public void DocumentMenu()
    {
        var uiApp = Open();
        AssertButtons(new DocumentAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()),
            "NumberingRules NumberElements InsertTags CreateAssembly UpdateAssembly DisassembleAssembly CreateViews CreateViewsForMultipleElements UpdateViews DeleteViews PlaceOnSheet SmartDimensions SmartTags");
        // Reopening with oak: true sets the sub-product setting before the menu is built. That
        // changes which buttons appear and also their order, since NumberingRules now follows
        // NumberElements.
        uiApp = Open(oak: true);
        AssertButtons(new DocumentAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()),
            "NumberTypes NumberMembers NumberElements NumberingRules CalculateTrussVolume SortTrusses SortStructuralFramingByID SortStructuralFramingByMark SortStructuralFramingFromStartToEnd CreateAssembly UpdateAssembly DisassembleAssembly CreateAssemblyFromTruss UpdateTrussAssembly DisassembleTrussAssembly CreateViews CreateViewsForMultipleElements UpdateViews DeleteViews PlaceOnSheet SmartDimensions SmartTags");
    }

    [Fact]
    public void SortStructuralFramingNumbersItByIdByMarkOrAlongAPickedLine()
    {
        var uiApp = Open(oak: true);
        var menu = new DocumentAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector());
        // The selection is given as 51, 31, 50, yet the expected marks 1, 2, 3 go to 31, 50, 51.
        // The by-id sort therefore follows ascending ids, not selection order.
        uiApp.Select(51, 31, 50);
        uiApp.Click(menu, "SortStructuralFramingByID");
        Assert.Equal(new[] { "1", "2", "3" }, new long[] { 31, 50, 51 }.Select(x => Mark(uiApp, x)));

        // With marks B10, B2, B1, the expected result gives 51 the number 1, 50 the number 2 and
        // 31 the number 3. The sort is numeric-aware: a plain ordinal sort would put B10 before
        // B2.
        Change(uiApp, () =>
        {
            uiApp.Get(31).get_Parameter(BuiltInParameter.ALL_MODEL_MARK).Set("B10");
            uiApp.Get(50).get_Parameter(BuiltInParameter.ALL_MODEL_MARK).Set("B2");
            uiApp.Get(51).get_Parameter(BuiltInParameter.ALL_MODEL_MARK).Set("B1");
        });
        uiApp.Click(menu, "SortStructuralFramingByMark");
        Assert.Equal(new[] { "3", "2", "1" }, new long[] { 31, 50, 51 }.Select(x => Mark(uiApp, x)));

        // The queued answer "60" is used as the picked line. Numbering along it gives 31 the mark
        // 3, 50 the mark 1 and 51 the mark 2, an order unlike both earlier sorts.
        uiApp.Pick("60");
        uiApp.Click(menu, "SortStructuralFramingFromStartToEnd");
        Assert.Equal(new[] { "3", "1", "2" }, new long[] { 31, 50, 51 }.Select(x => Mark(uiApp, x)));
    }

    [Fact]
    public void TheTrussMembersAreCountedAndAssembled()
    {
        var uiApp = Open(oak: true);
        var menu = new DocumentAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector());
        // Console output is captured because the volume report is read from it. Console.Out is
        // restored in finally, so a throwing click cannot leave later code writing into this
        // StringWriter.
        var output = new StringWriter();
        var console = Console.Out;
        Console.SetOut(output);
        try
        {
            // With an empty selection, the report still contains truss 42 with 0.069 m³.
            uiApp.Select();
            uiApp.Click(menu, "CalculateTrussVolume");
        }
        finally
        {
            Console.SetOut(console);
        }
        Assert.Contains("TrussB_Common 42: 0.069 m³", output.ToString());

        uiApp.Select(42);
        uiApp.Click(menu, "CreateAssemblyFromTruss");
        // The assembly is found through member 43's AssemblyInstanceId. Its member ids are sorted
        // before comparing, so the check does not depend on the order GetMemberIds returns them
        // in.
        var assembly = uiApp.Get(43).AssemblyInstanceId;
        Assert.Equal(new long[] { 43, 44, 45, 46 }, ((AssemblyInstance)uiApp.Doc().GetElement(assembly)).GetMemberIds().Select(x => x.Value).OrderBy(x => x));
        // Member 46 is removed in a raw transaction so that UpdateTrussAssembly has something to
        // restore. Afterwards 46 is back in the same assembly, and disassembling deletes the
        // assembly element and clears 46's AssemblyInstanceId.
        using (var transaction = new Transaction(uiApp.Doc(), "Remove"))
        {
            transaction.Start();
            ((AssemblyInstance)uiApp.Doc().GetElement(assembly)).RemoveMemberIds(new[] { new ElementId(46) });
            transaction.Commit();
        }
        uiApp.Click(menu, "UpdateTrussAssembly");
        Assert.Equal(assembly, uiApp.Get(46).AssemblyInstanceId);
        uiApp.Click(menu, "DisassembleTrussAssembly");
        Assert.Null(uiApp.Doc().GetElement(assembly));
        Assert.Equal(ElementId.InvalidElementId, uiApp.Get(46).AssemblyInstanceId);
    }

    [Fact]
    public void InsertTagsTagsTheSelectedPanelsOnly()
    {
        var uiApp = Open();
        // Three elements are selected, but after the click only 10 and 16 remain selected. Two CLT
        // Tags instances are expected, at (0,0,0) and (20,0,0).
        uiApp.Select(10, 16, 50);
        uiApp.Click(new DocumentAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "InsertTags");
        Assert.Equal(new long[] { 10, 16 }, uiApp.ActiveUIDocument.Selection.GetElementIds().Select(x => x.Value));
        var tags = new FilteredElementCollector(uiApp.Doc()).OfClass(typeof(FamilyInstance)).Cast<FamilyInstance>().Where(x => x.Symbol.Name == "CLT Tags");
        Assert.Equal(new[] { new XYZ(0, 0, 0), new XYZ(20, 0, 0) }.Select(x => x.ToString()), tags.Select(x => ((LocationPoint)x.Location).Point.ToString()));
    }

    [Fact]
    public void PlaceOnSheetStartsSmartViewsWithItsSettings()
    {
        var uiApp = Open();
        var menu = new DocumentAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector());
        // PlaceOnSheet is clicked on a new menu because Click disposes the menu it was given.
        uiApp.Click(menu, "InsertTags");
        uiApp.Click(new DocumentAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "PlaceOnSheet");
        Assert.Equal("SmartViews", ConfigAppDomain.GetValue("ApplicationData_SubProductG25CLT", ""));
    }

    [Fact]
    public void DisassembleAssemblyTakesTheAssemblyOfTheSelectedMemberApart()
    {
        var uiApp = Open();
        AssemblyInstance assembly = null;
        // The assembly is built inside Change from framing 50 and 51. Selecting the assembly
        // element itself is enough for the tool to take it apart.
        Change(uiApp, () => assembly = AssemblyInstance.Create(uiApp.Doc(), new[] { new ElementId(50), new ElementId(51) }, new ElementId(BuiltInCategory.OST_StructuralFraming)));
        uiApp.Select(assembly.Id.Value);
        uiApp.Click(new DocumentAsyncMainViewVM(uiApp, new FramingSettingsPathsInjector()), "DisassembleAssembly");
        Assert.Null(uiApp.Doc().GetElement(assembly.Id));
        Assert.Equal(ElementId.InvalidElementId, uiApp.Get(50).AssemblyInstanceId);
        Assert.Equal("SmartAssemblies", ConfigAppDomain.GetValue("ApplicationData_SubProductG25CLT", ""));
    }

    /// <summary>
    /// Splits the space-separated keys, localizes each one through Text, and compares them in order
    /// with the menu's button texts. Texts disposes the menu, so it cannot be reused after this
    /// call.
    /// </summary>
    private static void AssertButtons(GalvoLio.Revit.FramingDimensioning.Plugin.Providers.IMovableMenuViewMainVM menu, string keys)
    {
        Assert.Equal(keys.Split(' ').Select(Text), Texts(menu));
    }

    /// <summary>
    /// Runs the edit between Start and Commit of a transaction named Test. If the lambda throws,
    /// the using block disposes the transaction without committing it.
    /// </summary>
    private static void Change(UIApplication uiApp, Action change)
    {
        using (var transaction = new Transaction(uiApp.Doc(), "Test"))
        {
            transaction.Start();
            change();
            transaction.Commit();
        }
    }
}
