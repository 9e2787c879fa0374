/*
 * Supplies a floating menu of eight framing tools as task actions. Each action carries a localized
 * label and tooltip, a group and a packed icon path. Running an action sets the global frame host
 * type to Opening and then starts its tool with the wall tool settings path from the injected
 * provider. A static disposed flag, shared by every instance, tells whether the menu is open: the
 * public constructor clears it and Dispose sets it.
 */
using System;
using System.Collections.Generic;
using Autodesk.Revit.UI;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.WallPlus.Commands.AddAdditional;
using GalvoLio.Revit.WallPlus.Commands.Modify;
using GalvoLio.Wpf.Controls.CustomControls.ToolTips;
using Tallenex.Mui;

namespace GalvoLio.Revit.CLT.Commands.AddModifyElements;

/// <summary>
/// The floating menu of the tools that add members to frames and modify them.
/// </summary>
public class AddModifyElementsVM : IMovableMenuViewMainVM, IDisposable
{
    private readonly FramingSettingsPathsInjector _framingSettingsPathsInjectorCLT;
    /// <summary>
    /// Static, so it describes the menu as a whole and not one instance; it starts true, meaning
    /// closed, until the public constructor runs.
    /// </summary>
    private static bool _disposed = true;
    public string Title { get; set; }
    public static bool Disposed => _disposed;
    public virtual void Dispose() { _disposed = true; }

    /// <summary>
    /// Clears the flag only after the protected constructor has set the injector and title; derived
    /// classes that call the protected constructor leave the flag unchanged.
    /// </summary>
    public AddModifyElementsVM(FramingSettingsPathsInjector framingSettingsPathsInjectorCLT)
        : this(framingSettingsPathsInjectorCLT, "AddModifyElements")
    {
        _disposed = false;
    }

    /// <summary>
    /// Lets derived menus reuse the injector with a title key of their own, which is looked up
    /// through Localization.
    /// </summary>
    protected AddModifyElementsVM(FramingSettingsPathsInjector framingSettingsPathsInjectorCLT, string titleKey)
    {
        _framingSettingsPathsInjectorCLT = framingSettingsPathsInjectorCLT;
        Title = Localization.GetString(titleKey);
    }

    /// <summary>
    /// Items are yielded in display order; the first seven share group "0" and the last stands
    /// alone in group "1".
    /// </summary>
    public IEnumerable<TaskAction> CreateTaskActions()
    {
        yield return Action(AddAdditionalPost, "AddAdditionalPost", "0", "3_Add_Additional_Post_16.png");
        yield return Action(AddAdditionalBeam, "AddAdditionalBeam", "0", "4_Add_Additional_Beam_16.png");
        yield return Action(AddTopCornerBraces, "AddTopCornerBraces", "0", "5_Add_Top_Corner_Braces_16.png");
        yield return Action(AddBracesToAdjacentFrame, "AddBracesToAdjacentFrame", "0", "6_Add_Braces_to_Adjacent_Frame_16.png");
        yield return Action(AddCopiedMemeber, "AddCopiedMemeber", "0", "7_Add_Copied_Elements_16.png");
        yield return Action(CutMembersWithSolid, "CutMembersWithSolid", "0", "8_Cut_Members_with_Solid_16.png");
        // Built inline because its label and tooltip come from the WallPlus menu strings and its
        // icon from the WallPlus assembly, not from this one.
        yield return new(FrameByLines, WallPlus.Menu.CreateMenu.GetLocalizedString("cFrameByLines"), "0",
            new CustomTooltip(WallPlus.Menu.CreateMenu.GetLocalizedString("cFrameByLines"), WallPlus.Menu.CreateMenu.GetLocalizedString("cFrameByLinesTooltip")),
            "pack://application:,,,/GalvoLio.Revit.WallPlus;component/Resources/AddModifyElementsIcons/10_Frame_by_Line_16.png", "16");
        yield return Action(ModifyAdditionalMember, "ModifyAdditionalMember", "1", "11_Modify_Additional_Member_16.png");
    }

    /// <summary>
    /// The label is the localized key, the tooltip text is the localized key + "Tooltip", and the
    /// icon is the named image in the CLT icon folder.
    /// </summary>
    private static TaskAction Action(Action<UIApplication> action, string key, string group, string image)
    {
        return new(action, Localization.GetString(key), group,
            new CustomTooltip(Localization.GetString(key), Localization.GetString(key + "Tooltip")),
            "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/" + image, "16");
    }

    /// <summary>
    /// Each handler sets the shared frame host type to Opening before it starts its tool, so the
    /// tool never runs with a value that another command left there.
    /// </summary>
    private void AddAdditionalPost(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        cAddVerAditionalElement.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
    }
    private void AddAdditionalBeam(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        cAddAditionalElement.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
    }
    private void AddTopCornerBraces(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        cAutoAddFrameSupport.Execute(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath);
    }
    private void AddBracesToAdjacentFrame(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        cAddFrameSupport.Execute(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath);
    }
    private void AddCopiedMemeber(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        cAddCopiedElementToFrame.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
    }
    private void CutMembersWithSolid(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        cCutBeams.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
    }
    private void FrameByLines(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        cFrameByLines.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
    }
    private void ModifyAdditionalMember(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        cModifyBraceOrAdditionalMember.Execute(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath);
    }
}
