/*
 * Supplies a floating menu with one tool, Select Webs and Chords, as a task action with a
 * localized label, tooltip and CLT icon. Unlike the framing menus, it has no protected constructor
 * and sets no frame host type. Its handler creates a cSelectChords and starts it with the truss
 * tool settings path.
 */
using System;
using System.Collections.Generic;
using Autodesk.Revit.UI;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.TrussRT.Commands;
using GalvoLio.Wpf.Controls.CustomControls.ToolTips;
using Tallenex.Mui;

namespace GalvoLio.Revit.CLT.Commands.AddModifyElements;

/// <summary>
/// The floating menu of the tools that select elements.
/// </summary>
public class SelectElementsVM : IMovableMenuViewMainVM, IDisposable
{
    private readonly FramingSettingsPathsInjector _framingSettingsPathsInjectorCLT;
    /// <summary>
    /// Shared by all instances and true until the constructor runs; Dispose sets it back to true.
    /// </summary>
    private static bool _disposed = true;
    public string Title { get; set; }
    public static bool Disposed => _disposed;
    public void Dispose() { _disposed = true; }

    public SelectElementsVM(FramingSettingsPathsInjector framingSettingsPathsInjectorCLT)
    {
        _framingSettingsPathsInjectorCLT = framingSettingsPathsInjectorCLT;
        Title = Localization.GetString("SelectElements");
        _disposed = false;
    }

    public IEnumerable<TaskAction> CreateTaskActions()
    {
        yield return new(SelectWebsAndChords, Localization.GetString("SelectWebsAndChords"), "0",
            new CustomTooltip(Localization.GetString("SelectWebsAndChords"), Localization.GetString("SelectWebsAndChordsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/3_Select_Webs_and_Chords_16.png", "16");
    }

    /// <summary>
    /// A new command object is created on each run.
    /// </summary>
    private void SelectWebsAndChords(UIApplication uiApp)
    {
        new cSelectChords().Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
    }
}
