/*
 * Builds the finishing menu's list of actions and runs whichever one is chosen. The constructor
 * stores the settings-path injector and a localized title. CreateTaskActions yields seven
 * TaskAction entries, each pairing a handler with a localized label and tooltip and a 16-pixel
 * icon. When an action is invoked with a UIApplication, its handler creates a new
 * FrameAsyncMainViewVM from that application and the stored injector, then calls the matching
 * operation on it.
 */
using Tallenex.Mui;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingDimensioning.Plugin.Starts;
using GalvoLio.Wpf.Controls.CustomControls.ToolTips;
using Autodesk.Revit.UI;
using System;
using System.Collections.Generic;

namespace GalvoLio.Revit.CLT.UI.ViewModels;

internal class FinishingViewModel : IMovableMenuViewMainVM, IDisposable
{
    /// <summary>
    /// Set once in the constructor and passed to every FrameAsyncMainViewVM that the handlers
    /// create.
    /// </summary>
    private readonly FramingSettingsPathsInjector _framingSettingsPathsInjectorCLT;
    /// <summary>
    /// This flag is static, so all FinishingViewModel instances share it. It starts true, any
    /// constructor sets it false, and any Dispose call sets it true again.
    /// </summary>
    private static bool _disposed = true;
    public OpenAsyncCollapsableSubView MyOpenAsyncView { get; set; }
    public string Title { get; set; }
    /// <summary>
    /// Reads the shared static flag, so it shows the latest constructor or Dispose call across all
    /// instances, not the state of one object.
    /// </summary>
    public static bool Disposed => _disposed;
    public void Dispose() {
        _disposed = true;
    }


    public FinishingViewModel(FramingSettingsPathsInjector framingSettingsPathsInjectorCLT) {
        _framingSettingsPathsInjectorCLT = framingSettingsPathsInjectorCLT;
        // Removes Windows line breaks so a title stored over two lines shows on one; for example,
        // "Fin\r\nishing" becomes "Finishing". A lone "\n" is left in place.
        Title = Localization.GetString("cFinishing").Replace("\r\n", "");

        _disposed = false;;
    }

    /// <summary>
    /// This is an explicit interface implementation, so it can only be called through
    /// IMovableMenuViewMainVM. Because it is an iterator, it runs lazily: each enumeration creates
    /// new TaskAction and CustomTooltip objects and looks up the strings again.
    /// </summary>
    IEnumerable<TaskAction> IMovableMenuViewMainVM.CreateTaskActions() {

        // The third argument is "0" for these first three actions, "1" for SplitParts and "2" for
        // the last three. The final "16" matches the _16 in the icon name, which a WPF pack URI
        // loads from the GalvoLio.Revit.CLT assembly's resources.
        yield return new TaskAction(AddsecondaryFrame, Localization.GetString("AddSecondaryFrame"), "0",
            new CustomTooltip(Localization.GetString("AddSecondaryFrame"), Localization.GetString("AddSecondaryFrameTooltip")),
            // Small
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/4Finishing/1_Add_Secondary_Frame_16.png",
            "16"
        );
        yield return new TaskAction(AddNailers, Localization.GetString("AddNailers"), "0",
            new CustomTooltip(Localization.GetString("AddNailers"), Localization.GetString("AddNailersTooltip")),
            // Small
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/4Finishing/2_Add_Nailers_16.png",
            "16"
        );
        yield return new TaskAction(AddFinish, Localization.GetString("AddFinish"), "0",
            new CustomTooltip(Localization.GetString("AddFinish"), Localization.GetString("AddFinishTooltip")),
            // Small
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/4Finishing/3_Add_Finish_16.png",
            "16"
        );

        yield return new TaskAction(SplitParts, Localization.GetString("SplitParts"), "1",
            new CustomTooltip(Localization.GetString("SplitParts"), Localization.GetString("SplitPartsTooltip")),
            // Small
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/4Finishing/4_Split_Parts_16.png",
            "16"
        );
        yield return new TaskAction(ModifyParts, Localization.GetString("ModifyParts"), "2",
            new CustomTooltip(Localization.GetString("ModifyParts"), Localization.GetString("ModifyPartsTooltip")),
            // Small
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/4Finishing/5_Modify_Parts_16.png",
            "16"
        );
        yield return new TaskAction(UpdatePartParameters, Localization.GetString("UpdatePartParameters"), "2",
            new CustomTooltip(Localization.GetString("UpdatePartParameters"), Localization.GetString("UpdatePartParametersTooltip")),
            // Small
             "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/4Finishing/6_Update_Part_Parameters_16.png",
            "16"
        );
        yield return new TaskAction(ResetParts, Localization.GetString("ResetParts"), "2",
            new CustomTooltip(Localization.GetString("ResetParts"), Localization.GetString("ResetPartsTooltip")),
            // Small
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/4Finishing/7_Reset_Parts_16.png",
            "16"
        );
    }


    #region Methods

    /// <summary>
    /// Each handler creates a new FrameAsyncMainViewVM on every call, so that object's state does
    /// not carry over between actions. The same uiApp goes to both the constructor and the
    /// operation.
    /// </summary>
    private void AddsecondaryFrame(UIApplication uiApp) {
        new FrameAsyncMainViewVM(uiApp, _framingSettingsPathsInjectorCLT, false).AddSecondaryFrame(uiApp);
    }
    private void AddNailers(UIApplication uiApp) {
        new FrameAsyncMainViewVM(uiApp, _framingSettingsPathsInjectorCLT, false).AddNailers(uiApp);
    }
    private void AddFinish(UIApplication uiApp) {
        new FrameAsyncMainViewVM(uiApp, _framingSettingsPathsInjectorCLT, false).AddFinish(uiApp);
    }
    private void SplitParts(UIApplication uiApp) {
        new FrameAsyncMainViewVM(uiApp, _framingSettingsPathsInjectorCLT, false).SplitParts(uiApp);
    }
    private void ModifyParts(UIApplication uiApp) {
        new FrameAsyncMainViewVM(uiApp, _framingSettingsPathsInjectorCLT, false).ModifyParts(uiApp);
    }
    private void UpdatePartParameters(UIApplication uiApp) {
        new FrameAsyncMainViewVM(uiApp, _framingSettingsPathsInjectorCLT, false).UpdatePartParameters(uiApp);
    }
    private void ResetParts(UIApplication uiApp) {
        new FrameAsyncMainViewVM(uiApp, _framingSettingsPathsInjectorCLT, false).ResetParts(uiApp);
    }



    #endregion

}
