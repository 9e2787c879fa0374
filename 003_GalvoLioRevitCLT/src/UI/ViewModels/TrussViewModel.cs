/*
 * Builds the truss menu's list of actions and starts whichever truss command is chosen. The
 * constructor stores the settings-path injector and a localized title. CreateTaskActions yields
 * ten TaskAction entries, each with a handler, a localized label and tooltip, a "0" to "3" value
 * and a 16- or 32-pixel icon. Every handler follows the same pattern: it creates a new command
 * object and calls Start with the UIApplication, the injector's SetTrussToolSettingsPath member
 * and false.
 */
using Tallenex.Mui;
using GalvoLio.Revit.CLT.Core;
using System;
using System.Collections.Generic;
using GalvoLio.Revit.FramingDimensioning.Common;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingDimensioning.Plugin.Starts;
using GalvoLio.Revit.TrussRT.Commands;
using GalvoLio.Wpf.Controls.CustomControls.ToolTips;

namespace GalvoLio.Revit.CLT.UI.ViewModels;

internal class TrussViewModel : IMovableMenuViewMainVM, IDisposable
{
    /// <summary>
    /// Only its SetTrussToolSettingsPath member is read in this class, and every handler passes
    /// that same member to Start.
    /// </summary>
    private readonly FramingSettingsPathsInjector _framingSettingsPathsInjectorCLT;
    /// <summary>
    /// Static, so all TrussViewModel instances share this flag; it is separate from
    /// FinishingViewModel's flag. It starts true, any constructor sets it false, and any Dispose
    /// call sets it true again.
    /// </summary>
    private static bool _disposed = true;
    public OpenAsyncCollapsableSubView MyOpenAsyncView { get; set; }
    public string Title { get; set; }
    /// <summary>
    /// Shows the most recent constructor or Dispose call across all TrussViewModel instances, not
    /// the state of one object.
    /// </summary>
    public static bool Disposed => _disposed;
    public void Dispose() {
        _disposed = true;
    }


    public TrussViewModel(FramingSettingsPathsInjector framingSettingsPathsInjectorCLT) {
        _framingSettingsPathsInjectorCLT = framingSettingsPathsInjectorCLT;
        // Removes Windows line breaks so a title stored over two lines shows on one; for example,
        // "Tr\r\nuss" becomes "Truss".
        Title = Localization.GetString("cTruss").Replace("\r\n", "");

        _disposed = false;
    }

    /// <summary>
    /// This is an explicit interface implementation, so callers must go through
    /// IMovableMenuViewMainVM. Being an iterator, it runs lazily and rebuilds every TaskAction,
    /// tooltip and localized string on each enumeration. The yield order is the order of the items.
    /// </summary>
    IEnumerable<TaskAction> IMovableMenuViewMainVM.CreateTaskActions() {
        // The label key also serves as the tooltip title, and the tooltip body uses the same key
        // plus "Tooltip". Only this action and the next two truss-type actions use 32-pixel icons,
        // marked by the _32 in the file name; the rest use 16.
        yield return new TaskAction(InsertTrussByModelLine, Localization.GetString("InsertTrussByModelLine"), "0",
            new CustomTooltip(Localization.GetString("InsertTrussByModelLine"), Localization.GetString("InsertTrussByModelLineTooltip")),
            // Large
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/2Truss/1_Insert_Truss_by_Model_Line_32.png",
            "32"
        );
        // The third argument here is "1", shared with the next two actions. The two replace
        // actions use "2", and the last four use "3".
        yield return new TaskAction(CreateSectionViewFromModelLine, Localization.GetString("CreateSectionViewFromModelLine"),"1",
            new CustomTooltip(Localization.GetString("CreateSectionViewFromModelLine"), Localization.GetString("CreateSectionViewFromModelLineTooltip")),
            // Small
             "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/2Truss/2_Create_Section_View_from_Model_Line_16.png",
             "16"
        );
        yield return new TaskAction(CreateTrussTypeByModelLine, Localization.GetString("CreateTrussTypeByModelLine"),"1",
            new CustomTooltip(Localization.GetString("CreateTrussTypeByModelLine"), Localization.GetString("CreateTrussTypeByModelLineTooltip")),
            // Large
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/2Truss/3_Insert_Truss_Type_by_Model_Line_32.png",
            "32"
        );
        yield return new TaskAction(ModifyTrussType, Localization.GetString("ModifyTrussType"),"1",
            new CustomTooltip(Localization.GetString("ModifyTrussType"), Localization.GetString("ModifyTrussTypeTooltip")),
            // Large
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/2Truss/4_Modify_Truss_Type_32.png",
            "32"
        );
        yield return new TaskAction(ReplaceTrussFromDatabase, Localization.GetString("ReplaceTrussFromDatabase"),"2",
            new CustomTooltip(Localization.GetString("ReplaceTrussFromDatabase"), Localization.GetString("ReplaceTrussFromDatabaseTooltip")),
            // Small
             "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/2Truss/5_Replace_Truss_from_Database_16.png",
             "16"
        );
        yield return new TaskAction(ReplaceTrussFromModelLine, Localization.GetString("ReplaceTrussFromModelLine"),"2",
            new CustomTooltip(Localization.GetString("ReplaceTrussFromModelLine"), Localization.GetString("ReplaceTrussFromModelLineTooltip")),
            // Small
             "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/2Truss/6_Replace_Truss_from_Project_16.png",
             "16"
        );
        yield return new TaskAction(TrimExtendTruss, Localization.GetString("TrimExtendTruss"), "3",
            new CustomTooltip(Localization.GetString("TrimExtendTruss"), Localization.GetString("TrimExtendTrussTooltip")),
            // Small
             "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/2Truss/7_Trim_Extend_Truss_16.png",
             "16"
        );
        // The size string must match the icon file name: "16" pairs with a _16.png resource.
        yield return new TaskAction(UpdateTruss, Localization.GetString("UpdateTruss"), "3",
            new CustomTooltip(Localization.GetString("UpdateTruss"), Localization.GetString("UpdateTrussTooltip")),
            // Small
             "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/2Truss/8_Update_Truss_16.png",
             "16"
        );

        yield return new TaskAction(CopyArrayAutoArrayTruss, Localization.GetString("CopyArrayAutoArrayTruss"), "3",
            new CustomTooltip(Localization.GetString("CopyArrayAutoArrayTruss"), Localization.GetString("CopyArrayAutoArrayTrussTooltip")),
            // Small
             "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/2Truss/9_Copy_Array_Truss_16.png",
             "16"
        );
        yield return new TaskAction(AutoCopyTwoTrusses, Localization.GetString("AutoCopyTwoTrusses"), "3",
            new CustomTooltip(Localization.GetString("AutoCopyTwoTrusses"), Localization.GetString("AutoCopyTwoTrussesTooltip")),
            // Small
             "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/2Truss/10_AutoCopy_Two_Trusses_16.png",
             "16"
        );
    }

    #region TrussMethod

    /// <summary>
    /// The command object is created for this call only, and this class keeps no reference to it
    /// once Start returns.
    /// </summary>
    private void InsertTrussByModelLine(Autodesk.Revit.UI.UIApplication uiApp) {
            new InsertTruss().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }
    private void CreateSectionViewFromModelLine(Autodesk.Revit.UI.UIApplication uiApp) {
        new CreateSectionView().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }
    private void CreateTrussTypeByModelLine(Autodesk.Revit.UI.UIApplication uiApp) {
        new CreateTrussFromProfile().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);

    }

    /// <summary>
    /// The ModifyTrussType action starts ModifyTrussReplaceWithNew.
    /// </summary>
    private void ModifyTrussType(Autodesk.Revit.UI.UIApplication uiApp) {
        new ModifyTrussReplaceWithNew().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }
    private void ReplaceTrussFromDatabase(Autodesk.Revit.UI.UIApplication uiApp) {
        new ReplaceTrussWithTrussTypeFromProject().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }
    private void ReplaceTrussFromModelLine(Autodesk.Revit.UI.UIApplication uiApp) {
        new ReplaceTrussWithTrussTypeFromOtherTrussType().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }

    private void TrimExtendTruss(Autodesk.Revit.UI.UIApplication uiApp) {
        new TrimExtendTruss().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }
    private void UpdateTruss(Autodesk.Revit.UI.UIApplication uiApp) {
        // The UpdateTruss action starts UpdateMultiPanelTruss.
        new UpdateMultiPanelTruss().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }
    
    /// <summary>
    /// The CopyArrayAutoArrayTruss action starts CopyTruss.
    /// </summary>
    private void CopyArrayAutoArrayTruss(Autodesk.Revit.UI.UIApplication uiApp) {
        new CopyTruss().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }

    private void AutoCopyTwoTrusses(Autodesk.Revit.UI.UIApplication uiApp) {
        new AutoCopyOnlyTwoTruss().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }

    /// <summary>
    /// Starts DeleteTrussesByGrid with the same arguments as the other handlers.
    /// </summary>
    private void DeleteTruss(Autodesk.Revit.UI.UIApplication uiApp) {
        new DeleteTrussesByGrid().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }
    #endregion
}
