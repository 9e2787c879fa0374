/*
 * Supplies a floating menu of two tools, Move Posts and Restore Moved Posts, as task actions with
 * localized labels, tooltips and CLT icons. Both handlers set the global frame host type to
 * Opening and then start the matching WallPlus stud command with the wall tool settings path. The
 * public constructor clears a static disposed flag shared by all instances, and Dispose sets it
 * again.
 */
using System;
using System.Collections.Generic;
using Autodesk.Revit.UI;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Wpf.Controls.CustomControls.ToolTips;
using Tallenex.Mui;

namespace GalvoLio.Revit.CLT.Commands.AddModifyElements;

/// <summary>
/// The floating menu of the tools that edit the members of frames.
/// </summary>
public class EditElementsVM : IMovableMenuViewMainVM, IDisposable
{
    private readonly FramingSettingsPathsInjector _framingSettingsPathsInjectorCLT;
    private static bool _disposed = true;
    public string Title { get; set; }
    public static bool Disposed => _disposed;
    public virtual void Dispose() { _disposed = true; }

    /// <summary>
    /// The shared flag is cleared only here, after the protected constructor has run.
    /// </summary>
    public EditElementsVM(FramingSettingsPathsInjector framingSettingsPathsInjectorCLT)
        : this(framingSettingsPathsInjectorCLT, "EditElements")
    {
        _disposed = false;
    }

    protected EditElementsVM(FramingSettingsPathsInjector framingSettingsPathsInjectorCLT, string titleKey)
    {
        _framingSettingsPathsInjectorCLT = framingSettingsPathsInjectorCLT;
        Title = Localization.GetString(titleKey);
    }

    public IEnumerable<TaskAction> CreateTaskActions()
    {
        // Both items are built inline and share group "0".
        yield return new(cMoveStuds, Localization.GetString("MovePost"), "0",
            new CustomTooltip(Localization.GetString("MovePost"), Localization.GetString("MovePostTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/9_Move_16.png", "16");
        yield return new(cRestoreMovedStuds, Localization.GetString("RestoreMovedPosts"), "0",
            new CustomTooltip(Localization.GetString("RestoreMovedPosts"), Localization.GetString("RestoreMovedPostsTooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/13_Restore_Moved_Posts_16.png", "16");
    }

    /// <summary>
    /// This method has the same name as the WallPlus command it starts, so the call spells out the
    /// command's full namespace; without that, the call would resolve to this method.
    /// </summary>
    public void cMoveStuds(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        WallPlus.Commands.Studs.cMoveStuds.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
    }

    public void cRestoreMovedStuds(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        WallPlus.Commands.Studs.cRestoreMovedStuds.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
    }
}
