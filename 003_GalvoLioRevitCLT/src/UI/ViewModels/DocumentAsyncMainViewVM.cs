/*
 * Builds the menu entries for a document-tools panel in a Revit add-in and runs the command behind
 * each entry. CreateTaskActions picks one of two entry lists depending on CreateMenu.IsOAK(). Each
 * TaskAction pairs a handler method with a localized label, a group key, a tooltip, a pack URI
 * icon and an icon size. Most handlers use one of the injected FramingSettingsPathsInjector's
 * settings-path setters, either passing it to the command or calling it before the command starts.
 * SmartDimensions and SmartTags open nested views through the one OpenAsyncCollapsableSubView made
 * in the constructor, and a static flag records whether an instance is live.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Tallenex.Mui;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.CLT.Menu;
using GalvoLio.Revit.FramingDimensioning.Common;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingDimensioning.Plugin.Starts;
using GalvoLio.Revit.FramingDimensioning.Starts;
using Autodesk.Revit.UI;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartDetails.SelectionFilters;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartDetails.VM.Tabs;
using GalvoLio.Revit.SmartAssemblies.Commands;
using GalvoLio.Revit.SmartDetails.Commands;
using GalvoLio.Revit.SmartTags.QuickMenu;
using GalvoLio.Revit.SmartViews.Commands;
using GalvoLio.Revit.SmartViews.Starts;
using GalvoLio.Revit.SortMark.Commands;
using GalvoLio.Revit.TrussRT.Commands;
using GalvoLio.Wpf.Controls;
using GalvoLio.Wpf.Controls.CustomControls.ToolTips;

namespace GalvoLio.Revit.CLT.UI.ViewModels;

/// <summary>
/// Menu view model for the document tools. CreateTaskActions is implemented explicitly, so it can
/// only be called through an IMovableMenuViewMainVM reference.
/// </summary>
internal class DocumentAsyncMainViewVM : IMovableMenuViewMainVM, IDisposable
{
    /// <summary>
    /// Supplies the settings-path setters that point each started tool at its own settings. Every
    /// handler except SmartTags uses one of them.
    /// </summary>
    private readonly FramingSettingsPathsInjector _framingSettingsPathsInjectorCLT;
    /// <summary>
    /// Host for the nested async views. It is created once per instance and shared by
    /// SmartDimensions and SmartTags, so both open inside the same sub-view.
    /// </summary>
    private OpenAsyncCollapsableSubView _openAsyncView { get; set; }
    /// <summary>
    /// One flag for the whole type, not one per instance. It starts as true, so Disposed reports
    /// true until the first constructor runs. After that, the latest constructor or Dispose call
    /// decides the value for every instance.
    /// </summary>
    private static bool _disposed = true;
    public string Title { get; set; }
    /// <summary>
    /// Lets other code check the shared flag without an instance. SmartTags uses the same kind of
    /// static Disposed check on SmartTagsAsyncMainViewVM before it opens that view.
    /// </summary>
    public static bool Disposed => _disposed;

    /// <summary>
    /// Only sets the shared flag. It does not release _openAsyncView or the injector, and calling
    /// it more than once has no further effect.
    /// </summary>
    public void Dispose()
    { 
        _disposed = true;
    }

    /// <summary>
    /// Stores the injector, sets the localized title, marks the type as live, and creates the
    /// sub-view host that later handlers reuse.
    /// </summary>
    public DocumentAsyncMainViewVM(UIApplication uiApp, FramingSettingsPathsInjector framingSettingsPathsInjectorCLT)
    {
        _framingSettingsPathsInjectorCLT = framingSettingsPathsInjectorCLT;
        Title = Localization.GetString("cDocumentMainView");
        // Clears the static flag, so Disposed reads false from here until any instance's Dispose
        // runs.
        _disposed = false;
        // The Preload instance is not kept. It is created only for whatever its constructor does.
        new Preload();
        // The host is given the UIApplication from construction and null as its second argument.
        // Later Start calls pass the handler's own uiApp as well.
        _openAsyncView = new OpenAsyncCollapsableSubView(
            uiApp,
            null);
    }


    /// <summary>
    /// Entry list for the OAK layout, grouped by the third argument into keys "0" to "5". Because
    /// it uses yield return, no TaskAction is built and no localization lookup happens until the
    /// sequence is enumerated, and each enumeration builds new objects. The last argument gives the
    /// icon size and matches the size in the icon file name. "32" is used only for CreateAssembly,
    /// CreateAssemblyFromTruss and CreateViews, which are the first entries of groups 2, 3 and 4.
    /// </summary>
    private IEnumerable<TaskAction> CreateTaskActionsOAK()
    {
        // Arguments in order: handler method group, label, group key, tooltip with title and body,
        // icon pack URI, icon size.
        yield return new(
            NumberTypes,
            Localization.GetString("NumberTypes"),
            "0",
            new CustomTooltip(Localization.GetString("NumberTypes"),
                Localization.GetString("NumberTypesDocumentTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/1_Number_Types_16.png"
            , "16"
        );

        // NumberMembers has no counterpart in the CLT list. Its tooltip key ends in
        // DocumentTooltip, like NumberTypes above.
        yield return new(
            NumberMembers,
            Localization.GetString("NumberMembers"),
            "0",
            new CustomTooltip(Localization.GetString("NumberMembers"),
                Localization.GetString("NumberMembersDocumentTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/2_Number_Members_16.png"
            , "16"
        );

        // Unlike the two entries above, NumberElements uses the plain Tooltip key suffix, which is
        // the same key the CLT list uses.
        yield return new(
            NumberElements,
            Localization.GetString("NumberElements"),
            "0",
            new CustomTooltip(Localization.GetString("NumberElements"),
                Localization.GetString("NumberElementsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/3_Number_Elements_16.png"
            , "16"
        );

        // NumberingRules sits in group "0" here but in group "1" in the CLT list, where no group
        // "0" exists.
        yield return new(
            NumberingRules,
            Localization.GetString("NumberingRules"),
            "0",
            new CustomTooltip(Localization.GetString("NumberingRules"),
                Localization.GetString("NumberingRulesTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/4_Number_Rules_16.png"
            , "16"
        );

        // Group "1" holds the truss tools. Each of its handlers passes SetTrussToolSettingsPath to
        // its command.
        yield return new( 
            CalculateTrussVolume,
            Localization.GetString("CalculateTrussVolume"),
            "1",
            new CustomTooltip(Localization.GetString("CalculateTrussVolume"),
                Localization.GetString("CalculateTrussVolumeTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/5_Calculate_Truss_Volume_16.png"
            , "16"
        );

        yield return new(
            SortTrusses,
            Localization.GetString("SortTrusses"),
            "1",
            new CustomTooltip(Localization.GetString("SortTrusses"),
                Localization.GetString("SortTrussesTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/6_Sort_Trusses_16.png"
            , "16"
        );

        yield return new(
            SortStructuralFramingByID,
            Localization.GetString("SortStructuralFramingByID"),
            "1",
            new CustomTooltip(Localization.GetString("SortStructuralFramingByID"),
                Localization.GetString("SortStructuralFramingByIDTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/7_Sort_Structural_ID_16.png"
            , "16"
        );

        yield return new(
            SortStructuralFramingByMark,
            Localization.GetString("SortStructuralFramingByMark"),
            "1",
            new CustomTooltip(Localization.GetString("SortStructuralFramingByMark"),
                Localization.GetString("SortStructuralFramingByMarkTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/8_Sort_Structural_Mark_16.png"
            , "16"
        );

        yield return new(
            SortStructuralFramingFromStartToEnd,
            Localization.GetString("SortStructuralFramingFromStartToEnd"),
            "1",
            new CustomTooltip(Localization.GetString("SortStructuralFramingFromStartToEnd"),
                Localization.GetString("SortStructuralFramingFromStartToEndTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/9_Sort_Structural_STart_to_End_16.png"
            , "16"
        );

        // Group "2" starts the assembly tools. This handler and the next two are shared with the
        // CLT list and use the smart-assemblies settings setter.
        yield return new(
            CreateAssembly,
            Localization.GetString("CreateAssembly"),
            "2",
            new CustomTooltip(
                Localization.GetString("CreateAssembly"),
                Localization.GetString("CreateAssemblyTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/10_Create_Assembly_32.png"
            , "32"
        );

        yield return new(
            UpdateAssembly,
            Localization.GetString("UpdateAssembly"),
            "2",
            new CustomTooltip(Localization.GetString("UpdateAssembly"),
                Localization.GetString("UpdateAssemblyTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/11_Update_Assembly_16.png"
            , "16"
        );

        yield return new(
            DisassembleAssembly,
            Localization.GetString("DisassembleAssembly"),
            "2",
            new CustomTooltip(Localization.GetString("DisassembleAssembly"),
                Localization.GetString("DisassembleAssemblyTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/12_Disassemble_Assembly_16.png"
            , "16"
        );

        // Group "3" holds the truss assembly tools. They go through TrussRT commands and the truss
        // settings setter, not the cCreateAssembly family used in group "2".
        yield return new(
            CreateAssemblyFromTruss,
            Localization.GetString("CreateAssemblyFromTruss"),
            "3",
            new CustomTooltip(Localization.GetString("CreateAssemblyFromTruss"),
                Localization.GetString("CreateAssemblyFromTrussTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/13_Create_Assembly_from_Truss_32.png"
            , "32"
        );

        yield return new(
            UpdateTrussAssembly,
            Localization.GetString("UpdateTrussAssembly"),
            "3",
            new CustomTooltip(Localization.GetString("UpdateTrussAssembly"),
                Localization.GetString("UpdateTrussAssemblyTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/14_Update_Truss_Assembly_16.png"
            , "16"
        );

        yield return new(
            DisassembleTrussAssembly,
            Localization.GetString("DisassembleTrussAssembly"),
            "3",
            new CustomTooltip(Localization.GetString("DisassembleTrussAssembly"),
                Localization.GetString("DisassembleTrussAssemblyTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/15_Delete_Truss_Assembly_16.png"
            , "16"
        );

        // Group "4" holds the view tools. Their handlers are shared with CLT group "3".
        yield return new(
            CreateViews,
            Localization.GetString("CreateViews"),
            "4",
            new CustomTooltip(Localization.GetString("CreateViews"),
                Localization.GetString("CreateViewsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/16_Create_Views_32.png"
            , "32"
        );

        yield return new(
            CreateViewsForMultipleElements,
            Localization.GetString("CreateViewsForMultipleElements"),
            "4",
            new CustomTooltip(Localization.GetString("CreateViewsForMultipleElements"),
                Localization.GetString("CreateViewsForMultipleElementsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/17_Create_Views_for_Multiple_Elements_16.png"
            , "16"
        );

        yield return new(
            UpdateViews,
            Localization.GetString("UpdateViews"),
            "4",
            new CustomTooltip(Localization.GetString("UpdateViews"),
                Localization.GetString("UpdateViewsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/18_Update_Views_16.png"
            , "16"
        );

        yield return new(
            DeleteViews,
            Localization.GetString("DeleteViews"),
            "4",
            new CustomTooltip(Localization.GetString("DeleteViews"),
                Localization.GetString("DeleteViewsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/19_Delete_Views_16.png"
            , "16"
        );

        yield return new(
            PlaceOnSheet,
            Localization.GetString("PlaceOnSheet"),
            "4",
            new CustomTooltip(Localization.GetString("PlaceOnSheet"),
                Localization.GetString("PlaceOnSheetTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/20_Place_on_Sheets_16.png"
            , "16"
        );

        // Group "5" holds the tools that open a nested view in _openAsyncView instead of running a
        // command directly.
        yield return new(
            SmartDimensions,
            Localization.GetString("SmartDimensions"),
            "5",
            new CustomTooltip(Localization.GetString("SmartDimensions"),
                Localization.GetString("SmartDimensionsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/21_Smart_Dimensions_16.png"
            , "16"
        );

        yield return new(
            SmartTags,
            Localization.GetString("SmartTags"),
            "5",
            new CustomTooltip(Localization.GetString("SmartTags"),
                Localization.GetString("SmartTagsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/5Document/22_Smart_Tags_16.png"
            , "16"
        );
    }


    /// <summary>
    /// The setter is passed as a method group, not called here, followed by a key string.
    /// NumberElements and NumberMembers use the same class with a different key.
    /// </summary>
    private void NumberTypes(UIApplication uiApp)
    {
        new cElementsBatchNumberingExecCltTypes().Start(uiApp, _framingSettingsPathsInjectorCLT.SetSortMarkToolSettingsPath, "cElementsBatchNumberingExecCltTypes");
    }
    /// <summary>
    /// Like every truss handler below, this passes the truss settings setter and a trailing false
    /// to the command's Start.
    /// </summary>
    private void CalculateTrussVolume(UIApplication uiApp)
    {
        // The type is written with its full namespace because this class has a method named
        // CalculateTrussVolume. Inside the class, that simple name would resolve to the method,
        // not the command type. SortTrusses, CreateAssembly and UpdateAssembly are qualified for
        // the same reason.
        new TrussRT.Commands.CalculateTrussVolume().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }

    private void SortTrusses(UIApplication uiApp)
    {
        new TrussRT.Commands.SortTrusses().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }

    private void SortStructuralFramingByID(UIApplication uiApp)
    {
        // This entry is labelled structural framing, but it uses the truss settings setter, as do
        // the other two sorting handlers.
        new SortTrussElementsById().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath,false);
    }

    private void SortStructuralFramingByMark(UIApplication uiApp)
    {
        new SortTrussElementsByMark().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath,false);
    }

    private void SortStructuralFramingFromStartToEnd(UIApplication uiApp)
    {
        new SortStrFramingStartToEnd().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath,false);
    }

    /// <summary>
    /// Differs from CreateAssembly further down: this one starts the TrussRT command with the truss
    /// settings, while that one starts cCreateAssembly with the smart-assemblies settings.
    /// </summary>
    private void CreateAssemblyFromTruss(UIApplication uiApp)
    {
        new TrussRT.Commands.CreateAssembly().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath,false);
    }

    private void UpdateTrussAssembly(UIApplication uiApp)
    {
        new TrussRT.Commands.UpdateAssembly().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }

    /// <summary>
    /// Uses DisAssembleAssembly with truss settings. The CLT-side DisassembleAssembly handler uses
    /// the separate cDissasemble class.
    /// </summary>
    private void DisassembleTrussAssembly(UIApplication uiApp)
    {
        new DisAssembleAssembly().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }





    /// <summary>
    /// IsOAK() is checked on every call, so each request for the menu can return a different list.
    /// </summary>
    IEnumerable<TaskAction> IMovableMenuViewMainVM.CreateTaskActions()
    {
        return CreateMenu.IsOAK() ? 
            CreateTaskActionsOAK() : CreateTaskActionsCLT();
    } 

    /// <summary>
    /// Entry list for the CLT layout, with group keys "1" to "4". It shares most handlers with the
    /// OAK list, but it adds InsertTags and drops the type and member numbering and all truss
    /// tools.
    /// </summary>
    private IEnumerable<TaskAction> CreateTaskActionsCLT()
    {
        // The same handler and localization keys as in the OAK list, but the icon comes from the
        // Docs folder instead of OAK/5Document.
        yield return new(
            NumberingRules,
            Localization.GetString("NumberingRules"),
            "1",
            new CustomTooltip(Localization.GetString("NumberingRules"),
                Localization.GetString("NumberingRulesTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/1_Number_Types.png"
            , "16"
        );

        yield return new(
            NumberElements,
            Localization.GetString("NumberElements"),
            "1",
            new CustomTooltip(Localization.GetString("NumberElements"),
                Localization.GetString("NumberElementsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/2_Number_Types_4.png"
            , "16"
        );

        // InsertTags appears only in this list. Its handler narrows the Revit selection before
        // starting the command.
        yield return new(
            InsertTags,
            Localization.GetString("InsertTags"),
            "1",
            new CustomTooltip(Localization.GetString("InsertTags"),
                Localization.GetString("InsertTagsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/3_Insert_Tags_1_16x16.png"
            , "16"
        );

        // As in the OAK list, each group's first entry takes a 32 icon and the others take 16.
        yield return new(
            CreateAssembly,
            Localization.GetString("CreateAssembly"),
            "2",
            new CustomTooltip(
                Localization.GetString("CreateAssembly"),
                Localization.GetString("CreateAssemblyTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/4_Create_Assembly_32x32.png"
            , "32"
        );

        yield return new(
            UpdateAssembly,
            Localization.GetString("UpdateAssembly"),
            "2",
            new CustomTooltip(Localization.GetString("UpdateAssembly"),
                Localization.GetString("UpdateAssemblyTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/5_Update_Assembly_1_16x16.png"
            , "16"
        );

        yield return new(
            DisassembleAssembly,
            Localization.GetString("DisassembleAssembly"),
            "2",
            new CustomTooltip(Localization.GetString("DisassembleAssembly"),
                Localization.GetString("DisassembleAssemblyTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/6_Disassemble_Assembly_1_16x16.png"
            , "16"
        );

        // Group "3" here matches OAK group "4". The handlers are the same, and only the group key
        // and icons differ.
        yield return new(
            CreateViews,
            Localization.GetString("CreateViews"),
            "3",
            new CustomTooltip(Localization.GetString("CreateViews"),
                Localization.GetString("CreateViewsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/7_Create_Views_32x32.png"
            , "32"
        );

        yield return new(
            CreateViewsForMultipleElements,
            Localization.GetString("CreateViewsForMultipleElements"),
            "3",
            new CustomTooltip(Localization.GetString("CreateViewsForMultipleElements"),
                Localization.GetString("CreateViewsForMultipleElementsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/8_Create_Views_for_Multiple_Elements_16x16.png"
            , "16"
        );

        yield return new(
            UpdateViews,
            Localization.GetString("UpdateViews"),
            "3",
            new CustomTooltip(Localization.GetString("UpdateViews"),
                Localization.GetString("UpdateViewsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/9_Update_Views_16x16.png"
            , "16"
        );

        yield return new(
            DeleteViews,
            Localization.GetString("DeleteViews"),
            "3",
            new CustomTooltip(Localization.GetString("DeleteViews"),
                Localization.GetString("DeleteViewsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/10_Delete__Views_16x16.png"
            , "16"
        );

        yield return new(
            PlaceOnSheet,
            Localization.GetString("PlaceOnSheet"),
            "3",
            new CustomTooltip(Localization.GetString("PlaceOnSheet"),
                Localization.GetString("PlaceOnSheetTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/11_Distribute_on_Sheet_1_16x16.png"
            , "16"
        );

        // Group "4" here matches OAK group "5" and opens the same nested views.
        yield return new(
            SmartDimensions,
            Localization.GetString("SmartDimensions"),
            "4",
            new CustomTooltip(Localization.GetString("SmartDimensions"),
                Localization.GetString("SmartDimensionsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/12_Smart_Dimensions_1_16x16.png"
            , "16"
        );

        yield return new(
            SmartTags,
            Localization.GetString("SmartTags"),
            "4",
            new CustomTooltip(Localization.GetString("SmartTags"),
                Localization.GetString("SmartTagsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Docs/13_Smart_Tags_1_16x16.png"
            , "16"
        );

    }
    

    /// <summary>
    /// Unlike the numbering-execution calls, cElementsBatchNumberingSetup takes the key string
    /// before the setter.
    /// </summary>
    private void NumberingRules(UIApplication uiApp)
    {
        new cElementsBatchNumberingSetup().Start(uiApp, "cElementsBatchNumberingSetupClt", _framingSettingsPathsInjectorCLT.SetSortMarkToolSettingsPath);
    }

    private void NumberElements(UIApplication uiApp)
    {

        // The same command class as NumberTypes and NumberMembers. The key string passed last is
        // the only thing that separates element numbering from type and member numbering.
        new SortMark.Commands.cElementsBatchNumberingExecCltTypes().Start(uiApp, _framingSettingsPathsInjectorCLT.SetSortMarkToolSettingsPath,"cElementsBatchNumberingExecCltElements");
    }

    private void NumberMembers(UIApplication uiApp)
    {

        // Identical to NumberElements except for the key string.
        new SortMark.Commands.cElementsBatchNumberingExecCltTypes().Start(uiApp, _framingSettingsPathsInjectorCLT.SetSortMarkToolSettingsPath, "cElementsBatchNumberingExecCltMembers");
    }

    /// <summary>
    /// Unlike the other handlers, this one changes the Revit selection and a global value before it
    /// starts its command.
    /// </summary>
    private void InsertTags(UIApplication uiApp)
    {
        var dc = uiApp.ActiveUIDocument;
        // A static, process-wide value. It is set before the filter is built and stays set after
        // this handler returns.
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Host;
        var selFilter = new AvailableHostsFilter(SmartDetailsConfigurationType.Tags);
        // Collects elements from the active document's selection through the Tags host filter.
        var source = SelectionUtils.GetElementsFromSelection(uiApp.ActiveUIDocument, selFilter);
        // Replaces the active selection with exactly the ids just collected. If no elements came
        // back, the selection is set to empty.
        dc.Selection.SetElementIds(source.Select(x => x.Id).ToArray());

        
        // Called as a static Start, unlike the other commands, with the configuration name "CLT
        // Tags" and the smart-connections settings setter.
        cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath,"CLT Tags", false) ;
    }


    private void CreateAssembly(UIApplication uiApp)
    {
        new cCreateAssembly().Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartAssembliesToolSettingsPath,false);
    }

    private void UpdateAssembly(UIApplication uiApp)
    {
        new cUpdateAssembly().Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartAssembliesToolSettingsPath, false);
    }

    private void DisassembleAssembly(UIApplication uiApp)
    {
        new cDissasemble().Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartAssembliesToolSettingsPath, false);
    }

    /// <summary>
    /// The setter is invoked here before Start, because SmartViewsGenerate.Start receives only
    /// uiApp and no setter. Each view handler below follows the same order.
    /// </summary>
    private void CreateViews(UIApplication uiApp)
    {
        _framingSettingsPathsInjectorCLT.SetSmartViewsToolSettingsPath();
        // The constructor argument is false here and true in CreateViewsForMultipleElements. That
        // flag is the only difference between the two handlers.
        new SmartViewsGenerate(false).Start(uiApp);
    }

    private void CreateViewsForMultipleElements(UIApplication uiApp)
    {
        _framingSettingsPathsInjectorCLT.SetSmartViewsToolSettingsPath();
        new SmartViewsGenerate(true).Start(uiApp);
    }

    /// <summary>
    /// Same order as the view-creation handlers: set the views settings path first, then start the
    /// command with only uiApp.
    /// </summary>
    private void UpdateViews(UIApplication uiApp)
    {
        _framingSettingsPathsInjectorCLT.SetSmartViewsToolSettingsPath();
        new SmartViewsUpdate(false).Start(uiApp);
    }

    private void DeleteViews(UIApplication uiApp)
    {
        _framingSettingsPathsInjectorCLT.SetSmartViewsToolSettingsPath();
        new cDeleteViews().Start(uiApp);
    }

    /// <summary>
    /// Also sets the smart-views settings path, so sheet placement reads the same settings as view
    /// creation.
    /// </summary>
    private void PlaceOnSheet(UIApplication uiApp)
    {
        _framingSettingsPathsInjectorCLT.SetSmartViewsToolSettingsPath();
        new cPlaceSheet().Start(uiApp);
    }


    /// <summary>
    /// Sets the smart-dimensions settings path and initializes SmartDimensions from the common tool
    /// folder. It then opens a new dimensions view model in the shared sub-view. A new view model
    /// is made on every call, and no Disposed check is done here.
    /// </summary>
    private void SmartDimensions(UIApplication uiApp)
    {
        _framingSettingsPathsInjectorCLT.SetSmartDimensionsToolSettingsPath();
        // Fetched after the setter call, so any path the setter changes is already in place when
        // the folder is resolved.
        var settingsPath = ConfigurationRepositoryPathUtils.GetPathToCommonToolFolder();
        SmartDimensionsCompositeRoot.InitSmartDimensions(uiApp, settingsPath);
        // Receives SmartViewsGenerate.GetSmartDimensionsAppSettingsPathNoUnits as a method group,
        // not its result, so the view model can read that path later.
        var vm = new SmartDimensionsAsyncMainViewVM(SmartViewsGenerate.GetSmartDimensionsAppSettingsPathNoUnits);
        vm.Title = Localization.GetString("SmartDimensions");
        // Started in the host made in the constructor, with false and 0d as the remaining
        // arguments.
        _openAsyncView.Start(uiApp, vm, false, 0d);
    }

    /// <summary>
    /// Opens the SmartTags view only when that type's static flag says no live instance exists.
    /// Otherwise the click does nothing.
    /// </summary>
    private void SmartTags(UIApplication uiApp)
    {
        if (SmartTagsAsyncMainViewVM.Disposed)
        {
            // The new view model gets the shared host's executor, so the tags view runs its work
            // through the same sub-view it is shown in.
            var vm = new SmartTagsAsyncMainViewVM(uiApp,_openAsyncView.GetExecutor());
            _openAsyncView.Start(uiApp, vm, false, 0d);
        }
    }
}
