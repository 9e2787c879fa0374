/*
 * Builds the entries of a floating framing menu for a Revit add-in and runs the framing commands
 * behind them. CreateTaskActions returns one of two lazily yielded lists, chosen by
 * CreateMenu.IsOAK(). Each TaskAction binds a handler method to a localized label, a group key, a
 * tooltip, an icon pack URI and a size. Most handlers set GLOBAL_STATE.FRAME_HOST_TYPE and then do
 * one of two things. Either a FramingToolCommandExecutor gathers the selection and dispatches one
 * command per host category, or a sub view opens inside _myOpenAsyncView when that sub view model
 * reports Disposed. The static _disposed flag is shared by every instance.
 */
using GalvoLio.Revit.CLT.Commands;
using GalvoLio.Revit.CLT.Commands.AddModifyElements;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.CLT.Menu;
using GalvoLio.Revit.CLT.UI.ViewModelsOAK;
using GalvoLio.Revit.FloorPlus.Commands.Studs;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingDimensioning.Plugin.Starts;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses;
using GalvoLio.Revit.FramingExtensions4D.Classes.Selection;
using GalvoLio.Revit.RoofPlus.Commands.Studs;
using GalvoLio.Revit.SortMark.Commands;
using GalvoLio.Revit.WallPlus.Commands;
using GalvoLio.Revit.WallPlus.Commands.AddAdditional;
using GalvoLio.Revit.WallPlus.Commands.Modify;
using GalvoLio.Revit.WallPlus.Commands.Sheathing;
using GalvoLio.Revit.WallPlus.Commands.Studs;
using GalvoLio.Utilities.Extensions;
using GalvoLio.Wpf.Controls.CustomControls.ToolTips;
using Tallenex.Mui;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using System;
using System.Collections.Generic;

namespace GalvoLio.Revit.CLT.UI.ViewModels;

//////////////// PLUGIN FLOATING MENU ///////////////////////////////////////////////////////////

public class FrameAsyncMainViewVM : IMovableMenuViewMainVM, IDisposable
{
    /// <summary>
    /// Hosts the sub views opened by AddModifyElements, EditElements, AddModifyMembers and
    /// EditMembers. It is assigned only when the constructor runs with
    /// createInsideNewCollapsableView true, so those four handlers depend on that argument having
    /// been true.
    /// </summary>
    private OpenAsyncCollapsableSubView _myOpenAsyncView;
    /// <summary>
    /// Supplies the settings handed to every command, chosen per host kind. Wall, roof and floor
    /// handlers get the matching path, NumberTypes gets the sort-mark path, and DeleteFrame and
    /// ResetParts get SetCltToolSettings.
    /// </summary>
    private readonly FramingSettingsPathsInjector _framingSettingsPathsInjectorCLT;
    public string Title { get; set; }
    /// <summary>
    /// Static, so one flag covers all instances. It starts true, turns false only when an instance
    /// is built with its own collapsable view, and Dispose sets it back to true. Callers can read
    /// Disposed before creating another menu, which is the same check this class makes on its sub
    /// view models before opening them.
    /// </summary>
    private static bool _disposed = true;
    public static bool Disposed => _disposed;
    /// <summary>
    /// Only resets the shared flag. _myOpenAsyncView and GLOBAL_STATE.FRAME_HOST_TYPE are left as
    /// they are, and a sub view already opened through _myOpenAsyncView is not touched.
    /// </summary>
    public void Dispose() { _disposed = true; }

    public FrameAsyncMainViewVM(UIApplication uiApp, FramingSettingsPathsInjector framingSettingsPathsIncestorCLT,
        bool createInsideNewCollapsableView = true)
    {
        _framingSettingsPathsInjectorCLT = framingSettingsPathsIncestorCLT;
        Title = Localization.GetString("CreateFrameMainView");
        // With the default argument the menu gets its own OpenAsyncCollapsableSubView and marks
        // the shared flag as live. Passing false leaves _disposed unchanged and _myOpenAsyncView
        // null.
        if (createInsideNewCollapsableView)
        {
            _disposed = false;
            var odenAsyncView = new OpenAsyncCollapsableSubView(uiApp);
            _myOpenAsyncView = odenAsyncView;
        }

        // Opening is the host type this menu starts from. ModifyFrame is the only handler here
        // that switches it to Wall, Roof or Floor, and most other handlers put it back to Opening
        // before running.
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
    }
    /// <summary>
    /// Resets the host type before returning a list because both lists are iterators. Their bodies,
    /// including the assignment inside CreateTaskActionsOAK, only run once the caller starts
    /// enumerating, not when this method returns.
    /// </summary>
    IEnumerable<TaskAction> IMovableMenuViewMainVM.CreateTaskActions()
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;

        // Both lists share several handlers: NumberTypes, CreateFrame, ModifyFrame, UpdateFrame,
        // UpdateByLink, DeleteFrame and SplitUpdateRoof. Those handlers behave the same whichever
        // list offered them.
        if (CreateMenu.IsOAK())
            return CreateTaskActionsOAK();
        else return CreateTaskActionsCLT();
    }
    //////////////// PLUGIN FLOATING MENU ///////////////////////////////////////////////////////////
    private string img_path1 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/1_Number_Types_16.png", img_path1_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/1_Number_Types_16.png";
    /// <summary>
    /// Icon pack URIs. Fields without _o feed the CLT list and fields with _o feed the OAK list,
    /// except img_path10a, which only the OAK list uses. The numbers in the field names do not
    /// follow the numbers in the file names; for example img_path8_o points at 12_Delete_Selected.
    /// Check which field each TaskAction passes before swapping an icon.
    /// </summary>
    private string img_path2 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/2_Create_Frame_32x32.png", img_path2_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/2_Create_Frame_32.png";
    private string img_path3 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/3_Add_Secondary_Frame_3_16x16.png", img_path3_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/3_Add_Additional_Post_16.png";
    private string img_path4 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/4_Add_Nailers_3_16x16.png", img_path4_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/4_Add_Additional_Beam_16.png";
    private string img_path5 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/5_Add_Siding_3_16x16.png", img_path5_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/5_Add_Top_Corner_Braces_16.png";
    private string img_path7_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/7_Add_Copied_Elements_16.png";
    private string img_path6_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/6_Add_Braces_to_Adjacent_Frame_16.png";
    private string img_path7a_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/8_Cut_Members_with_Solid_16.png";
    private string img_path6 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/6_Add-Modify_Elements_1_16x16.png", img_path_move_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/9_Move_16.png";
    /// <summary>
    /// img_path_frame_by_lines_o is resolved from the GalvoLio.Revit.WallPlus assembly rather than
    /// GalvoLio.Revit.CLT, so that assembly has to be loadable for the icon to appear.
    /// </summary>
    private string img_path7 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/7a_Edit_Elements_2_16x16.png", img_path_frame_by_lines_o = "pack://application:,,,/GalvoLio.Revit.WallPlus;component/Resources/AddModifyElementsIcons/10_Frame_by_Line_16.png";
    private string img_path7_2 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/7_Modify_Frame_2_16x16.png", img_path7_o_2 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/11_Modify_Additional_Member_16.png";
    private string img_path8 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/8_Modify_Openings_3_16x16.png", img_path8_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/12_Delete_Selected_16.png";
    private string img_path9 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/9__Update_Frame_1_16x16.png", img_path9_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/13_Restore_Moved_Posts_16.png";
    private string img_path9a = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/9a_update_by_link_16.png", img_path9a_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/14_Restore_Deleted_Members_16.png";
    private string img_path10 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/10_Delete_Frame_1_16x16.png", img_path10_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/15_Add-Modify_Members_32.png";
    private string img_path10a = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/16_Edit_Members_32.png";
    private string img_path10a_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/17_Modify_Frame_32.png";
    private string img_path11 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/11_Split-Update_Roof_1_16x16.png", img_path11_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/18_Update_Frame_16.png";
    private string img_path12 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/12_Split_Parts_32x32.png", img_path12_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/19_Update_by_Link_16.png";
    private string img_path13 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/13_Modify_Parts_5_16x16.png", img_path13_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/20_Delete_Frame_16.png";
    private string img_path14 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/14_Update_Part_Parameters_3_16x16.png", img_path14_o = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/1Frame/21_Split_Update_Roof_16.png";
    private string img_path15 = "pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Frame/15_Reset_Parts_3_16x16.png";
    /// <summary>
    /// CLT list of 17 entries. Each entry passes the handler, its label, a group key, a tooltip
    /// built from the label plus its ...Tooltip string, the icon URI and a size string. The size
    /// always matches the 16 or 32 written in the icon's file name. Keys run 0, 1, 2, 3, 4, and
    /// entries sharing a key are yielded one after another.
    /// </summary>
    IEnumerable<TaskAction> CreateTaskActionsCLT()
    {
        yield return new(NumberTypes, Localization.GetString("NumberTypes"), "0",
            new CustomTooltip(Localization.GetString("NumberTypes"),
                Localization.GetString("NumberTypesTooltip")), img_path1, "16");
        // CreateFrame is the only 32 entry in group 1, matching its 32x32 icon; the other three
        // frame-adding entries in this group are 16.
        yield return new(CreateFrame, Localization.GetString("CreateFrame"), "1",
            new CustomTooltip(Localization.GetString("CreateFrame"),
                Localization.GetString("CreateFrameTooltip")), img_path2, "32");
        yield return new(AddSecondaryFrame, Localization.GetString("AddSecondaryFrame"), "1",
            new CustomTooltip(Localization.GetString("AddSecondaryFrame"),
                Localization.GetString("AddSecondaryFrameTooltip")), img_path3, "16");
        yield return new(AddNailers, Localization.GetString("AddNailers"), "1",
            new CustomTooltip(Localization.GetString("AddNailers"),
                Localization.GetString("AddNailersTooltip")), img_path4, "16");
        yield return new(AddFinish, Localization.GetString("AddFinish"), "1",
            new CustomTooltip(Localization.GetString("AddFinish"), Localization.GetString("AddFinishTooltip")), img_path5, "16");

        // Unlike its neighbours, this tooltip takes its title and text from the
        // cShowAdditionalElementsFloatingMenu strings instead of the label key. The handler opens
        // a sub view rather than running a command.
        yield return new(AddModifyElements, Localization.GetString("AddModifyElements"), "2",
            new CustomTooltip(Localization.GetString("cShowAdditionalElementsFloatingMenu"),
                Localization.GetString("cShowAdditionalElementsFloatingMenuTooltip")),
            img_path6, "16");
        yield return new(EditElements, Localization.GetString("EditElements"), "2",
            new CustomTooltip(Localization.GetString("EditElements"),
                Localization.GetString("EditElementsTooltip")), img_path7, "16");
        yield return new(ModifyFrame, Localization.GetString("ModifyFrame"), "2",
            new CustomTooltip(Localization.GetString("ModifyFrame"),
                Localization.GetString("ModifyFrameTooltip")), img_path7_2, "16");
        yield return new(ModifyOpening, Localization.GetString("ModifyOpening"), "2",
            new CustomTooltip(Localization.GetString("ModifyOpening"),
                Localization.GetString("ModifyOpeningTooltip")), img_path8, "16");
        yield return new(UpdateFrame, Localization.GetString("UpdateFrame"), "2",
            new CustomTooltip(Localization.GetString("UpdateFrame"),
                Localization.GetString("UpdateFrameTooltip")), img_path9, "16");
        yield return new(UpdateByLink, Localization.GetString("UpdateByLink"), "2",
                new CustomTooltip(Localization.GetString("UpdateByLink"),
                    Localization.GetString("UpdateByLinkTooltip")), img_path9a, "16");
        yield return new(DeleteFrame, Localization.GetString("DeleteFrame"), "2",
            new CustomTooltip(Localization.GetString("DeleteFrame"),
                Localization.GetString("DeleteFrameTooltip")), img_path10, "16");

        // SplitUpdateRoof sits alone under key 3, between the frame entries and the parts entries.
        yield return new(SplitUpdateRoof, Localization.GetString("SplitUpdateRoof"), "3",
            new CustomTooltip(Localization.GetString("SplitUpdateRoof"),
                Localization.GetString("SplitUpdateRoofTooltip")), img_path11, "16");

        // The parts group, key 4, opens with the only other 32 entry, SplitParts, followed by
        // three 16 entries that act on parts.
        yield return new(SplitParts, Localization.GetString("SplitParts"), "4",
                new CustomTooltip(Localization.GetString("SplitParts"),
                    Localization.GetString("SplitPartsTooltip")), img_path12, "32");
        yield return new(ModifyParts, Localization.GetString("ModifyParts"), "4",
                new CustomTooltip(Localization.GetString("ModifyParts"),
                    Localization.GetString("ModifyPartsTooltip")), img_path13, "16");
        yield return new(UpdatePartParameters, Localization.GetString("UpdatePartParameters"), "4",
                new CustomTooltip(Localization.GetString("UpdatePartParameters"),
                    Localization.GetString("UpdatePartParametersTooltip")), img_path14, "16");
        yield return new(ResetParts, Localization.GetString("ResetParts"), "4",
                new CustomTooltip(Localization.GetString("ResetParts"),
                    Localization.GetString("ResetPartsTooltip")), img_path15, "16");

    }
    /// <summary>
    /// OAK list of 21 entries with keys 0 to 7. It swaps the secondary frame, nailer and finish
    /// entries for post, beam, brace, copy, cut, move and frame-by-lines actions, and adds the
    /// AddModifyMembers and EditMembers sub views.
    /// </summary>
    IEnumerable<TaskAction> CreateTaskActionsOAK()
    {
        // Runs only when enumeration starts, so it repeats the reset made in CreateTaskActions at
        // the moment the list is actually read.
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;

        yield return new(NumberTypes, Localization.GetString("NumberTypes"), "0",
            new CustomTooltip(Localization.GetString("NumberTypes"),
            Localization.GetString("NumberTypesTooltip")), img_path1_o, "16");
        yield return new(CreateFrame, Localization.GetString("CreateFrame"), "1",
            new CustomTooltip(Localization.GetString("CreateFrame"),
            Localization.GetString("CreateFrameTooltip")), img_path2_o, "32");
        yield return new(AddAdditionalPost, Localization.GetString("AddAdditionalPost"), "2",
            new CustomTooltip(Localization.GetString("AddAdditionalPost"),
            Localization.GetString("AddAdditionalPostTooltip")), img_path3_o, "16");
        yield return new(AddAdditionalBeam, Localization.GetString("AddAdditionalBeam"), "2",
            new CustomTooltip(Localization.GetString("AddAdditionalBeam"),
            Localization.GetString("AddAdditionalBeamTooltip")), img_path4_o, "16");
        yield return new(AddTopCornerBraces, Localization.GetString("AddTopCornerBraces"), "2",
            new CustomTooltip(Localization.GetString("AddTopCornerBraces"),
            Localization.GetString("AddTopCornerBracesTooltip")), img_path5_o, "16");
        yield return new(AddBracesToAdjacentFrame, Localization.GetString("AddBracesToAdjacentFrame"), "2",
            new CustomTooltip(Localization.GetString("AddBracesToAdjacentFrame"),
            Localization.GetString("AddBracesToAdjacentFrameTooltip")), img_path6_o, "16");
        yield return new(AddCopiedMemeber, Localization.GetString("AddCopiedMemeber"), "2",
            new CustomTooltip(Localization.GetString("AddCopiedMemeber"),
            Localization.GetString("AddCopiedMemeberTooltip")), img_path7_o, "16");
        yield return new(CutMembersWithSolid, Localization.GetString("CutMembersWithSolid"), "2",
            new CustomTooltip(Localization.GetString("CutMembersWithSolid"),
            Localization.GetString("CutMembersWithSolidTooltip")), img_path7a_o, "16");
        yield return new(MovePost, Localization.GetString("MovePost"), "2",
            new CustomTooltip(Localization.GetString("MovePost"),
            Localization.GetString("MovePostTooltip")), img_path_move_o, "16");
        // Label and tooltip come from WallPlus CreateMenu.GetLocalizedString, not from
        // Localization.GetString, so the cFrameByLines keys must exist in that assembly's strings.
        yield return new(FrameByLines, GalvoLio.Revit.WallPlus.Menu.CreateMenu.GetLocalizedString("cFrameByLines"), "2",
            new CustomTooltip(GalvoLio.Revit.WallPlus.Menu.CreateMenu.GetLocalizedString("cFrameByLines"),
            GalvoLio.Revit.WallPlus.Menu.CreateMenu.GetLocalizedString("cFrameByLinesTooltip")), img_path_frame_by_lines_o, "16");
        yield return new(ModifyAdditionalMember, Localization.GetString("ModifyAdditionalMember"), "3",
            new CustomTooltip(Localization.GetString("ModifyAdditionalMember"),
            Localization.GetString("ModifyAdditionalMemberTooltip")), img_path7_o_2, "16");
        yield return new(DeleteSelected, Localization.GetString("DeleteSelected"), "4",
            new CustomTooltip(Localization.GetString("DeleteSelected"),
            Localization.GetString("DeleteSelectedTooltip")), img_path8_o, "16");
        yield return new(RestoreMovedPosts, Localization.GetString("RestoreMovedPosts"), "4",
            new CustomTooltip(Localization.GetString("RestoreMovedPosts"),
            Localization.GetString("RestoreMovedPostsTooltip")), img_path9_o, "16");
        yield return new(RestoreDeletedMembers, Localization.GetString("RestoreDeletedMembers"), "4",
            new CustomTooltip(Localization.GetString("RestoreDeletedMembers"),
            Localization.GetString("RestoreDeletedMembersTooltip")), img_path9a_o, "16");
        // The three entries under key 5 each use a 32 icon. AddModifyMembers and EditMembers open
        // sub views, while ModifyFrame runs directly.
        yield return new(AddModifyMembers, Localization.GetString("AddModifyMembers"), "5",
            new CustomTooltip(Localization.GetString("AddModifyMembers"),
            Localization.GetString("AddModifyMembersTooltip")), img_path10_o, "32");
        yield return new(EditMembers, Localization.GetString("EditMembers"), "5",
            new CustomTooltip(Localization.GetString("EditMembers"),
            Localization.GetString("EditMembersTooltip")), img_path10a, "32");
        yield return new(ModifyFrame, Localization.GetString("ModifyFrame"), "5",
            new CustomTooltip(Localization.GetString("ModifyFrame"),
            Localization.GetString("ModifyFrameTooltip")), img_path10a_o, "32");
        yield return new(UpdateFrame, Localization.GetString("UpdateFrame"), "6",
            new CustomTooltip(Localization.GetString("UpdateFrame"),
            Localization.GetString("UpdateFrameTooltip")), img_path11_o, "16");
        yield return new(UpdateByLink, Localization.GetString("UpdateByLink"), "6",
            new CustomTooltip(Localization.GetString("UpdateByLink"),
            Localization.GetString("UpdateByLinkTooltip")), img_path12_o, "16");
        yield return new(DeleteFrame, Localization.GetString("DeleteFrame"), "6",
            new CustomTooltip(Localization.GetString("DeleteFrame"),
            Localization.GetString("DeleteFrameTooltip")), img_path13_o, "16");
        yield return new(SplitUpdateRoof, Localization.GetString("SplitUpdateRoof"), "7",
            new CustomTooltip(Localization.GetString("SplitUpdateRoof"),
            Localization.GetString("SplitUpdateRoofTooltip")), img_path14_o, "16");

    }
    /// <summary>
    /// This handler and the five after it each reset the host type to Opening and start a single
    /// command with the wall tool settings path. No executor or category split is involved,
    /// whatever host the user selects.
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
        // AddTopCornerBraces and AddBracesToAdjacentFrame call Execute, which takes no trailing
        // bool, while the Start-based commands here are given false.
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
    private void MovePost(UIApplication uiApp)
    {

        // Builds a short-lived EditElementsVM only to call cMoveStuds, so no sub view opens. The
        // host type is not reset here; it keeps whatever value CreateTaskActions or the last
        // handler left. For example, it is Wall right after ModifyFrame ran on a wall.
        new EditElementsVM(_framingSettingsPathsInjectorCLT).cMoveStuds(uiApp);
    }
    private void FrameByLines(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Same pattern as the handlers above: reset to Opening, then one command started with the
        // wall tool settings path.
        cFrameByLines.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
    }

    private void ModifyAdditionalMember(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Execute with only the application and wall settings path, without a trailing bool.
        cModifyBraceOrAdditionalMember.Execute(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath);


    }
    private void DeleteSelected(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // The selection of hosts and frames is gathered once, and then the same WallPlus
        // cDeleteElements.Start is used for all three category groups: walls, roofs, and floors
        // with ceilings together.
        var framingToolExecutor = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument,
            _framingSettingsPathsInjectorCLT);
        framingToolExecutor.SetWallAndFramesElements();
        framingToolExecutor.CallHostsAndFramesCommand(
            GalvoLio.Revit.WallPlus.Commands.Studs.cDeleteElements.Start,
            BuiltInCategory.OST_Walls);
        framingToolExecutor.CallHostsAndFramesCommand(
            GalvoLio.Revit.WallPlus.Commands.Studs.cDeleteElements.Start,
            BuiltInCategory.OST_Roofs);
        framingToolExecutor.CallHostsAndFramesCommand(
            GalvoLio.Revit.WallPlus.Commands.Studs.cDeleteElements.Start,
            BuiltInCategory.OST_Floors, BuiltInCategory.OST_Ceilings);
    }

    private void RestoreMovedPosts(UIApplication uiApp)
    {

        // Like MovePost, this borrows a fresh EditElementsVM for a single call and leaves the host
        // type unchanged.
        new EditElementsVM(_framingSettingsPathsInjectorCLT).cRestoreMovedStuds(uiApp);

    }
    private void RestoreDeletedMembers(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Mirrors DeleteSelected, but each category group gets its own product's
        // cRestoreDeletedElements: WallPlus for walls, RoofPlus for roofs, FloorPlus for floors
        // and ceilings.
        var framingToolExecutor = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument,
            _framingSettingsPathsInjectorCLT);
        framingToolExecutor.SetWallAndFramesElements();
        framingToolExecutor.CallHostsAndFramesCommand(GalvoLio.Revit.WallPlus.Commands.Studs.cRestoreDeletedElements.Start,
            BuiltInCategory.OST_Walls);
        framingToolExecutor.CallHostsAndFramesCommand(
            GalvoLio.Revit.RoofPlus.Commands.Studs.cRestoreDeletedElements.Start,
            BuiltInCategory.OST_Roofs);
        framingToolExecutor.CallHostsAndFramesCommand(
            GalvoLio.Revit.FloorPlus.Commands.Studs.cRestoreDeletedElements.Start,
            BuiltInCategory.OST_Floors, BuiltInCategory.OST_Ceilings);
    }

    private void AddModifyMembers(UIApplication uiApp)
    {

        // The static Disposed flag of the sub view model guards against a second copy. While one
        // is open (Disposed false) the click does nothing; otherwise a new view model is hosted in
        // _myOpenAsyncView.
        if (AddModifyMembersViewModel.Disposed)
        {
            var vm = new AddModifyMembersViewModel(_framingSettingsPathsInjectorCLT);
            _myOpenAsyncView.Start(uiApp, vm, false);
        }
    }
    private void EditMembers(UIApplication uiApp)
    {

        // Same guard as AddModifyMembers, applied to EditMembersViewModel.
        if (EditMembersViewModel.Disposed)
        {
            var vm = new EditMembersViewModel(_framingSettingsPathsInjectorCLT);
            _myOpenAsyncView.Start(uiApp, vm, false);
        }
    }

    public void NumberTypes(UIApplication uiApp)
    {
        // The only handler using the sort-mark settings path. It passes the command's own type
        // name as the third argument and does not touch the host type.
        new cElementsBatchNumberingExecCltTypes().Start(uiApp,
            _framingSettingsPathsInjectorCLT.SetSortMarkToolSettingsPath,
            nameof(cElementsBatchNumberingExecCltTypes));
    }

    private void CreateFrame(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // SetSelectedHosts gathers hosts only, whereas the update, delete, restore and parts
        // handlers call SetWallAndFramesElements. It runs before the three dispatch calls, which
        // go in the order walls, floors with ceilings, roofs.
        var framingCmdExec = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument, _framingSettingsPathsInjectorCLT);
        framingCmdExec.SetSelectedHosts();

        // The unqualified command names come through the using directives, while the floor and
        // roof variants are written with their FloorPlus and RoofPlus namespaces, so each category
        // group runs its own product's command.
        framingCmdExec.CallHostsCommand(cFrameWallEnds.Start, BuiltInCategory.OST_Walls);
        framingCmdExec.CallHostsCommand(FloorPlus.Commands.cFrameWallEnds.Start, BuiltInCategory.OST_Floors, BuiltInCategory.OST_Ceilings);
        framingCmdExec.CallHostsCommand(RoofPlus.Commands.cFrameWallEnds.Start, BuiltInCategory.OST_Roofs);
    }
    public void AddSecondaryFrame(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Same flow as CreateFrame: hosts from the selection, then one cAddSecondaryFrame per
        // product in the order walls, floors with ceilings, roofs.
        var framingCmdExec = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument,
            _framingSettingsPathsInjectorCLT);
        framingCmdExec.SetSelectedHosts();

        framingCmdExec.CallHostsCommand(cAddSecondaryFrame.Start, BuiltInCategory.OST_Walls);
        framingCmdExec.CallHostsCommand(FloorPlus.Commands.cAddSecondaryFrame.Start,
            BuiltInCategory.OST_Floors,
            BuiltInCategory.OST_Ceilings);
        framingCmdExec.CallHostsCommand(RoofPlus.Commands.cAddSecondaryFrame.Start, BuiltInCategory.OST_Roofs);
    }
    public void AddNailers(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Same flow again, dispatching the nailer layer command of each product.
        var framingCmdExec = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument,
            _framingSettingsPathsInjectorCLT);
        framingCmdExec.SetSelectedHosts();

        framingCmdExec.CallHostsCommand(cFrameNailerLayers.Start, BuiltInCategory.OST_Walls);
        framingCmdExec.CallHostsCommand(FloorPlus.Commands.cFrameNailerLayers.Start, BuiltInCategory.OST_Floors, BuiltInCategory.OST_Ceilings);
        framingCmdExec.CallHostsCommand(RoofPlus.Commands.cFrameNailerLayers.Start, BuiltInCategory.OST_Roofs);
    }
    public void AddFinish(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Same flow again, dispatching the siding layer command of each product for the finish
        // action.
        var framingCmdExec = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument,
            _framingSettingsPathsInjectorCLT);
        framingCmdExec.SetSelectedHosts();

        framingCmdExec.CallHostsCommand(cFrameSidingLayers.Start, BuiltInCategory.OST_Walls);

        framingCmdExec.CallHostsCommand(FloorPlus.Commands.cFrameSidingLayers.Start, BuiltInCategory.OST_Floors, BuiltInCategory.OST_Ceilings);
        framingCmdExec.CallHostsCommand(RoofPlus.Commands.cFrameSidingLayers.Start, BuiltInCategory.OST_Roofs);
    }
    private void AddModifyElements(UIApplication uiApp)
    {
        // Guard against a second copy: only when AddModifyElementsVM reports Disposed is a new one
        // created and shown in _myOpenAsyncView.
        if (AddModifyElementsVM.Disposed)
        {
            var addModifyElements = new AddModifyElementsVM(_framingSettingsPathsInjectorCLT);
            _myOpenAsyncView.Start(uiApp, addModifyElements, false);
        }
    }
    private void ModifyFrame(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Works on one frame found from a stud, and returns with nothing done when none is found.
        // The category of the frame's direct host picks both the host type and the settings path.
        // For example, a frame hosted by a ceiling sets Floor and uses the floor settings path.
        var wallAndFrame = WallStudSelectionManager.GetSingleFrameFromStud(uiApp.ActiveUIDocument, true);
        if (wallAndFrame == null) return;
        // IntOrLong reads the category id as a number so it can be cast to BuiltInCategory. A host
        // of any category other than walls, roofs, floors or ceilings matches no case, so no
        // command runs and the host type stays Opening.
        switch ((BuiltInCategory)wallAndFrame.FrameHost.DirectFrameHost.Category.Id.IntOrLong())
        {
            case BuiltInCategory.OST_Walls:
                GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Wall;
                cModifyFrame.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
                break;

            case BuiltInCategory.OST_Roofs:
                GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Roof;
                cModifyFrame.Start(uiApp, _framingSettingsPathsInjectorCLT.SetRoofToolSettingsPath, false);
                break;

            case BuiltInCategory.OST_Floors:
            case BuiltInCategory.OST_Ceilings:
                GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Floor;
                cModifyFrame.Start(uiApp, _framingSettingsPathsInjectorCLT.SetFloorToolSettingsPath, false);
                break;
        }
    }
    private void EditElements(UIApplication uiApp)
    {
        // Same single-instance guard, applied to EditElementsVM.
        if (EditElementsVM.Disposed)
        {
            var editElements = new EditElementsVM(_framingSettingsPathsInjectorCLT);
            _myOpenAsyncView.Start(uiApp, editElements, false);
        }
    }
    private void ModifyOpening(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Resets the host type to Opening and starts the opening command with the wall tool
        // settings path, regardless of the selected host.
        cChageOpeningParametersDEBUG.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
    }
    private void UpdateFrame(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Gathers hosts and frames once, then updates them per product in the order walls, roofs,
        // floors with ceilings; CreateFrame uses a different order.
        var framingToolExecutor = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument,
            _framingSettingsPathsInjectorCLT);
        framingToolExecutor.SetWallAndFramesElements();

        framingToolExecutor.CallHostsAndFramesCommand(cUpdateFrame.Start, BuiltInCategory.OST_Walls);
        framingToolExecutor.CallHostsAndFramesCommand(
            RoofPlus.Commands.cUpdateFrame.Start,
            BuiltInCategory.OST_Roofs);
        framingToolExecutor.CallHostsAndFramesCommand(
            FloorPlus.Commands.cUpdateFrame.Start, BuiltInCategory.OST_Floors,
            BuiltInCategory.OST_Ceilings);
    }
    private void UpdateByLink(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Same flow as UpdateFrame, dispatching each product's cChangeToDefaultWallFraming command
        // instead.
        var framingToolExecutor = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument,
            _framingSettingsPathsInjectorCLT);
        framingToolExecutor.SetWallAndFramesElements();

        framingToolExecutor.CallHostsAndFramesCommand(cChangeToDefaultWallFraming.Start, BuiltInCategory.OST_Walls);
        framingToolExecutor.CallHostsAndFramesCommand(
            RoofPlus.Commands.cChangeToDefaultWallFraming.Start,
            BuiltInCategory.OST_Roofs);
        framingToolExecutor.CallHostsAndFramesCommand(
            FloorPlus.Commands.cChangeToDefaultWallFraming.Start, BuiltInCategory.OST_Floors,
            BuiltInCategory.OST_Ceilings);
    }
    private void DeleteFrame(UIApplication uiApp)
    {
        // Passes SetCltToolSettings rather than a per-host settings path, gathers no selection
        // here and leaves the host type as it was.
        cDeleteFrame.Start(uiApp, _framingSettingsPathsInjectorCLT.SetCltToolSettings, false);
    }
    private void SplitUpdateRoof(UIApplication uiApp)
    {
        // A roof-only command with the roof settings path. No selection is gathered here and the
        // host type is left unchanged.
        RoofPlus.Commands.cSplitRoofToPanels.Start(uiApp, _framingSettingsPathsInjectorCLT.SetRoofToolSettingsPath, false);
    }
    public void SplitParts(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Gathers hosts and frames once and runs each product's cSplitParts for its category
        // group, in the order walls, roofs, floors with ceilings.
        var framingToolExecutor = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument,
            _framingSettingsPathsInjectorCLT);
        framingToolExecutor.SetWallAndFramesElements();

        framingToolExecutor.CallHostsAndFramesCommand(cSplitParts.Start, BuiltInCategory.OST_Walls);
        framingToolExecutor.CallHostsAndFramesCommand(
            RoofPlus.Commands.cSplitParts.Start,
            BuiltInCategory.OST_Roofs);
        framingToolExecutor.CallHostsAndFramesCommand(
            FloorPlus.Commands.cSplitParts.Start, BuiltInCategory.OST_Floors,
            BuiltInCategory.OST_Ceilings);
    }
    public void ModifyParts(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Same flow as SplitParts. The roof and floor commands come from their Sheathing
        // namespaces, and the wall command from the using directives.
        var framingToolExecutor = new FramingToolCommandExecutor(uiApp, uiApp.ActiveUIDocument, _framingSettingsPathsInjectorCLT);
        framingToolExecutor.SetWallAndFramesElements();
        framingToolExecutor.CallHostsAndFramesCommand(cModifyPartSplit.Start, BuiltInCategory.OST_Walls);
        framingToolExecutor.CallHostsAndFramesCommand(
            RoofPlus.Commands.Sheathing.cModifyPartSplit.Start,
            BuiltInCategory.OST_Roofs);
        framingToolExecutor.CallHostsAndFramesCommand(
            FloorPlus.Commands.Sheathing.cModifyPartSplit.Start, BuiltInCategory.OST_Floors,
            BuiltInCategory.OST_Ceilings);
    }

    public void UpdatePartParameters(UIApplication uiApp)
    {
        // Runs all three products' commands back to back, each with its own settings path. No
        // executor gathers the selection first and the host type is not reset.
        cUpdatePartsParameters.Start(uiApp, _framingSettingsPathsInjectorCLT.SetWallToolSettingsPath, false);
        RoofPlus.Commands.cUpdatePartsParameters.Start(uiApp, _framingSettingsPathsInjectorCLT.SetRoofToolSettingsPath, false);
        FloorPlus.Commands.cUpdatePartsParameters.Start(uiApp, _framingSettingsPathsInjectorCLT.SetFloorToolSettingsPath, false);
    }
    public void ResetParts(UIApplication uiApp)
    {
        GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Opening;
        // Resets the host type to Opening, then starts cResetParts with SetCltToolSettings, the
        // same settings DeleteFrame uses.
        cResetParts.Start(uiApp, _framingSettingsPathsInjectorCLT.SetCltToolSettings, false);
    }
}
