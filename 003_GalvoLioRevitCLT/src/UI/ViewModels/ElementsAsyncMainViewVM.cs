/*
 * Builds the toolbar actions for the Elements menu of a movable Revit menu, in one of two layouts:
 * a CLT layout of nine actions and an OAK layout of twenty-four. CreateMenu.IsOAK() picks the
 * layout each time the interface method CreateTaskActions is called. Each TaskAction pairs a
 * handler taking a UIApplication with a localized label, a tooltip, a pack URI icon and a size
 * string. The handlers start the external commands, giving each one a settings path from the
 * injector passed to the constructor. A static flag that the constructor clears and Dispose sets
 * tells whether a view model of this type is currently live.
 */
using System;
using Autodesk.Revit.UI;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingDimensioning.Plugin.Starts;
using GalvoLio.Revit.SortMark.Commands;
using GalvoLio.Revit.SortMark;
using GalvoLio.Revit.TrussRT.Commands;
using GalvoLio.Revit.SmartDetails;
using GalvoLio.Revit.SmartDetails.Commands;
using GalvoLio.Wpf.Controls.CustomControls.ToolTips;
using Tallenex.Mui;
using Autodesk.Revit.DB;
using System.Collections.Generic;
using GalvoLio.Revit.CLT.Commands.AddModifyElements;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Common.Excecutors.Implementations;
using GalvoLio.Revit.TrussRT;
using GalvoLio.Revit.CLT.Menu;

namespace GalvoLio.Revit.CLT.UI.ViewModels
{
    /// <summary>
    /// View model for the Elements menu panel; the host asks it for its task actions through the
    /// interface and calls Dispose when the panel goes away.
    /// </summary>
    public class ElementsAsyncMainViewVM : IMovableMenuViewMainVM, IDisposable
    {
        #region Private Fields

        /// <summary>
        /// Opens the Select Elements sub-view; it is built once in the constructor and used only by
        /// SelectElements.
        /// </summary>
        private OpenAsyncCollapsableSubView _myOpenAsyncView;

        /// <summary>
        /// Supplies the settings path members handed to every command Start call: the sort-mark
        /// path for numbering, the truss path for web and chord selection, and the
        /// smart-connections path for all other handlers.
        /// </summary>
        private FramingSettingsPathsInjector _framingSettingsPathsInjectorCLT;

        /// <summary>
        /// Built once from the constructor's UIApplication and passed on only by ModifyElements to
        /// cModifyUpdate.Start.
        /// </summary>
        private ActionExecutor _actionExecutor;

        /// <summary>
        /// Static, so it is shared by all instances: it starts as true before any instance exists,
        /// becomes false when any constructor runs and true again when any instance calls Dispose,
        /// so the last write wins.
        /// </summary>
        private static bool _disposed = true;

        #endregion
        #region Public Properties

        /// <summary>
        /// Set once in the constructor from the localization key cElementsMainView; the setter
        /// stays public so the host can replace it.
        /// </summary>
        public string Title { get; set; }
        #endregion
        #region Public Methodes

        /// <summary>
        /// Reads the shared static flag, so callers can check for a live instance before creating
        /// another one; SelectElements applies the same check to SelectElementsVM.
        /// </summary>
        public static bool Disposed { get { return _disposed; } }

        /// <summary>
        /// Only sets the shared flag back to true; the sub-view, the executor and the injector
        /// reference stay in their fields and are not released here.
        /// </summary>
        public void Dispose()
        {
            _disposed = true;
        }
        #endregion
        #region private Constractor
        
        /// <summary>
        /// Stores the injector and builds the executor and sub-view from uiApp; the flag is cleared
        /// last, so Disposed only reports false once every field has been set.
        /// </summary>
        public ElementsAsyncMainViewVM(UIApplication uiApp, FramingSettingsPathsInjector framingSettingsPathsInjectorCLT)
        {
            _actionExecutor = new ActionExecutor(uiApp);
            _framingSettingsPathsInjectorCLT = framingSettingsPathsInjectorCLT;
            Title = Localization.GetString("cElementsMainView");
            // The second constructor argument is null here; the view model to show is given later,
            // on each Start call in SelectElements.
            _myOpenAsyncView = new OpenAsyncCollapsableSubView(uiApp, null); 
            // Clears the static flag, marking this type as live for any code that reads
            // ElementsAsyncMainViewVM.Disposed.
            _disposed = false;
        }
        #endregion

        #region private methodes

        /// <summary>
        /// Iterator for the CLT layout; nothing runs until the sequence is enumerated, and each
        /// enumeration creates new TaskAction objects and reads the localization strings again, so
        /// the yield order is the order of the actions.
        /// </summary>
        private IEnumerable<TaskAction> CreateTaskActionsCLT()
        {
            // Arguments in order: handler, localized label, a group string, a tooltip built from
            // the label and a separate Tooltip key, the icon pack URI, and a size string that
            // matches the pixel size in the icon file name (32x32 gives "32").
            yield return new TaskAction(
                    SelectElements,
                    Localization.GetString("SelectElements"),
                    "1",
                    new CustomTooltip(Localization.GetString("SelectElements"),
                    Localization.GetString("SelectElementsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Elements/1_Select_Elements_2_32x32.png",
                    "32");
            yield return new TaskAction(
                    InsertElements,
                    Localization.GetString("InsertElements"),
                    "2",
                    new CustomTooltip(Localization.GetString("InsertElements"),
                    Localization.GetString("InsertElementsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Elements/2_Insert_Elements_32x32.png",
                    "32");
            yield return new TaskAction(
                    AutoInsert,
                    Localization.GetString("AutoInsert"),
                    "3",
                    new CustomTooltip(Localization.GetString("AutoInsert"),
                    Localization.GetString("AutoInsertTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Elements/3_Auto_Insert_32x32.png",
                    "32");
            yield return new TaskAction(
                    UpdateElements,
                    Localization.GetString("UpdateElements"),
                    "4",
                    new CustomTooltip(Localization.GetString("UpdateElements"),
                    Localization.GetString("UpdateElementsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Elements/4_Update_Elements_32x32.png",
                    "32");
            yield return new TaskAction(
                    ModifyElements,
                    Localization.GetString("ModifyElements"),
                    "5",
                    new CustomTooltip(Localization.GetString("ModifyElements"),
                    Localization.GetString("ModifyElementsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Elements/5_Modify_Elements_32x32.png",
                    "32");
            // The four delete actions that follow all share the group string "6"; DeleteElements
            // uses a 32 pixel icon and the next three use 16 pixel icons with size "16".
            yield return new TaskAction(
                    DeleteElements,
                    Localization.GetString("DeleteElements"),
                    "6",
                    new CustomTooltip(Localization.GetString("DeleteElements"),
                    Localization.GetString("DeleteElementsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Elements/6_Delete_Elements_32x32.png",
                    "32");
            yield return new TaskAction(
                    DeleteSelected,
                    Localization.GetString("DeleteSelected"),
                    "6",
                    new CustomTooltip(Localization.GetString("DeleteSelected"),
                    Localization.GetString("DeleteSelectedTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Elements/7_Delete_Selected_16x16.png",
                    "16");
            yield return new TaskAction(
                    DeleteAll,
                    Localization.GetString("DeleteAll"),
                    "6",
                    new CustomTooltip(Localization.GetString("DeleteAll"),
                    Localization.GetString("DeleteAllTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Elements/8_Delete_All_16x16.png",
                    "16");
            yield return new TaskAction(
                    DeleteWoHost,
                    Localization.GetString("DeleteWoHost"),
                    "6",
                    new CustomTooltip(Localization.GetString("DeleteWoHost"),
                    Localization.GetString("DeleteWoHostTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/Elements/9_Delete_Without_Host_16x16.png",
                    "16");
        }

        /// <summary>
        /// Iterator for the OAK layout; it reuses the CLT handlers for selection, insert, update,
        /// modify and delete, with different icon URIs and group strings, and adds the numbering,
        /// web and chord selection, and named-detail actions.
        /// </summary>
        private IEnumerable<TaskAction> CreateTaskActionsOAK()
        {
            // The only action with the group string "0"; it is also the first item, so numbering
            // comes before selection in the OAK menu.
            yield return new TaskAction(
                    NumberMembers,
                    Localization.GetString("NumberMembers"),
                    "0",
                    new CustomTooltip(Localization.GetString("NumberMembers"),
                    Localization.GetString("NumberMembersTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/1_Number_Members_16.png",
                    "16");
            yield return new TaskAction(
                    SelectElements,
                    Localization.GetString("SelectElements"),
                    "1",
                    new CustomTooltip(Localization.GetString("SelectElements"),
                    Localization.GetString("SelectElementsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/2_Select_Elements_16.png",
                    "16");
            // Shares the group string "1" with SelectElements but runs a different command,
            // cSelectChords, which reads the truss settings path rather than the smart-connections
            // path.
            yield return new TaskAction(
                    SelectWebsAndChords,
                    Localization.GetString("SelectWebsAndChords"),
                    "1",
                    new CustomTooltip(Localization.GetString("SelectWebsAndChords"),
                    Localization.GetString("SelectWebsAndChordsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/3_Select_Webs_and_Chords_16.png",
                    "16");
            // The thirteen actions from here through AnyElement all use group "2" and 16 pixel
            // icons; all but AnyElement go to cInsertSpecificDetails with a fixed detail name.
            yield return new TaskAction(
                    PostBeam,
                    Localization.GetString("PostBeam"),
                    "2",
                    new CustomTooltip(Localization.GetString("PostBeam"),
                    Localization.GetString("PostBeamTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/4_Post_Beam_16.png",
                    "16");
            yield return new TaskAction(
                    PostBrace,
                    Localization.GetString("PostBrace"),
                    "2",
                    new CustomTooltip(Localization.GetString("PostBrace"),
                    Localization.GetString("PostBraceTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/5_Post_Brace_16.png",
                    "16");
            yield return new TaskAction(
                    PostBase,
                    Localization.GetString("PostBase"),
                    "2",
                    new CustomTooltip(Localization.GetString("PostBase"),
                    Localization.GetString("PostBaseTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/6_Post_Base_16.png",
                    "16");
            yield return new TaskAction(
                    PostTop,
                    Localization.GetString("PostTop"),
                    "2",
                    new CustomTooltip(Localization.GetString("PostTop"),
                    Localization.GetString("PostTopTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/7_Post_Top_16.png",
                    "16");
            yield return new TaskAction(
                    BeamPost,
                    Localization.GetString("BeamPost"),
                    "2",
                    new CustomTooltip(Localization.GetString("BeamPost"),
                    Localization.GetString("BeamPostTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/7a_Beam_Post_16.png",
                    "16");
            yield return new TaskAction(
                    BeamBeam,
                    Localization.GetString("BeamBeam"),
                    "2",
                    new CustomTooltip(Localization.GetString("BeamBeam"),
                    Localization.GetString("BeamBeamTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/8_Beam_Beam_16.png",
                    "16");
            yield return new TaskAction(
                    BeamBrace,
                    Localization.GetString("BeamBrace"),
                    "2",
                    new CustomTooltip(Localization.GetString("BeamBrace"),
                    Localization.GetString("BeamBraceTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/9_Beam_Brace_16.png",
                    "16");
            yield return new TaskAction(
                    BeamSplit,
                    Localization.GetString("BeamSplit"),
                    "2",
                    new CustomTooltip(Localization.GetString("BeamSplit"),
                    Localization.GetString("BeamSplitTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/10_Beam_Split_16.png",
                    "16");
            yield return new TaskAction(
                    TopChord,
                    Localization.GetString("TopChord"),
                    "2",
                    new CustomTooltip(Localization.GetString("TopChord"),
                    Localization.GetString("TopChordTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/11_Top_Chord_16.png",
                    "16");
            yield return new TaskAction(
                    BottomChord,
                    Localization.GetString("BottomChord"),
                    "2",
                    new CustomTooltip(Localization.GetString("BottomChord"),
                    Localization.GetString("BottomChordTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/12_Bottom_Chord_16.png",
                    "16");
            yield return new TaskAction(
                    VerticalWeb,
                    Localization.GetString("VerticalWeb"),
                    "2",
                    new CustomTooltip(Localization.GetString("VerticalWeb"),
                    Localization.GetString("VerticalWebTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/13_Vertical_Web_16.png",
                    "16");
            yield return new TaskAction(
                    DiagonalWeb,
                    Localization.GetString("DiagonalWeb"),
                    "2",
                    new CustomTooltip(Localization.GetString("DiagonalWeb"),
                    Localization.GetString("DiagonalWebTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/14_Diagonal_Web_16.png",
                    "16");
            yield return new TaskAction(
                    Decor,
                    Localization.GetString("Decor"),
                    "2",
                    new CustomTooltip(Localization.GetString("Decor"),
                    Localization.GetString("DecorTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/15_Decor_16.png",
                    "16");
            yield return new TaskAction(
                    AnyElement,
                    Localization.GetString("AnyElement"),
                    "2",
                    new CustomTooltip(Localization.GetString("AnyElement"),
                    Localization.GetString("AnyElementTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/16_Any_Elements_16.png",
                    "16");
            // AutoInsert, UpdateElements and ModifyElements share group "3" here, whereas in the
            // CLT list they use "3", "4" and "5"; the 32 pixel icons come back with size "32".
            yield return new TaskAction(
                    AutoInsert,
                    Localization.GetString("AutoInsert"),
                    "3",
                    new CustomTooltip(Localization.GetString("AutoInsert"),
                    Localization.GetString("AutoInsertTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/17_Auto_Insert_32.png",
                    "32");
            yield return new TaskAction(
                    UpdateElements,
                    Localization.GetString("UpdateElements"),
                    "3",
                    new CustomTooltip(Localization.GetString("UpdateElements"),
                    Localization.GetString("UpdateElementsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/18_Update_Elements_32.png",
                    "32");
            yield return new TaskAction(
                    ModifyElements,
                    Localization.GetString("ModifyElements"),
                    "3",
                    new CustomTooltip(Localization.GetString("ModifyElements"),
                    Localization.GetString("ModifyElementsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/19_Modify_Elements_32.png",
                    "32");
            // All four delete actions in the OAK list share group "4", the same grouping the CLT
            // list makes with "6".
            yield return new TaskAction(
                    DeleteElements,
                    Localization.GetString("DeleteElements"),
                    "4",
                    new CustomTooltip(Localization.GetString("DeleteElements"),
                    Localization.GetString("DeleteElementsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/20_Delete_Elements_32.png",
                    "32");
            // The tooltip key here is DeleteSelectedElementsTooltip, not the DeleteSelectedTooltip
            // key used in the CLT list, so the two layouts read separate localization entries for
            // this tooltip.
            yield return new TaskAction(
                    DeleteSelected,
                    Localization.GetString("DeleteSelected"),
                    "4",
                    new CustomTooltip(Localization.GetString("DeleteSelected"),
                    Localization.GetString("DeleteSelectedElementsTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/21_Delete_Selected_16.png",
                    "16");
            yield return new TaskAction(
                    DeleteAll,
                    Localization.GetString("DeleteAll"),
                    "4",
                    new CustomTooltip(Localization.GetString("DeleteAll"),
                    Localization.GetString("DeleteAllTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/22_Delete_All_16.png",
                    "16");
            yield return new TaskAction(
                    DeleteWoHost,
                    Localization.GetString("DeleteWoHost"),
                    "4",
                    new CustomTooltip(Localization.GetString("DeleteWoHost"),
                    Localization.GetString("DeleteWoHostTooltip")),
                    @"pack://application:,,,/GalvoLio.Revit.CLT;component/Resources/Icons/OAK/3Elements/23_Delete_Without_Host_16.png",
                    "16");
        }

        /// <summary>
        /// Starts batch numbering with the sort-mark settings path and the fixed string
        /// cElementsBatchNumberingExecCltMembers as the third argument; this is the only handler
        /// that passes a string of that kind.
        /// </summary>
        private void NumberMembers(UIApplication uiApp)
        {
            var commandExternal = new cElementsBatchNumberingExecCltTypes();
            // A new command object is created on each click, so no state carries over from one
            // numbering run to the next.
            commandExternal.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSortMarkToolSettingsPath, "cElementsBatchNumberingExecCltMembers");
        }

        /// <summary>
        /// Starts cSelectChords with the truss settings path and false; it is in the OAK layout
        /// only.
        /// </summary>
        private void SelectWebsAndChords(UIApplication uiApp)
        {
            var websAndChordsElements = new cSelectChords();
            websAndChordsElements.Start(uiApp, _framingSettingsPathsInjectorCLT.SetTrussToolSettingsPath, false);
        }


        /// <summary>
        /// Each handler from here through Decor makes the same static cInsertSpecificDetails.Start
        /// call with the smart-connections path and true, and they differ only in the detail name
        /// string, such as "Post - Beam" here; adding a detail type means adding a handler like
        /// this and a matching TaskAction in the OAK list.
        /// </summary>
        private void PostBeam(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Post - Beam", true);
        }

        private void PostBrace(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Post - Brace", true);
        }

        private void PostBase(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Post Base", true);
        }

        private void PostTop(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Post Top", true);
        }

        private void BeamPost(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Beam - Post", true);
        }

        private void BeamBeam(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Beam - Beam", true);
        }

        private void BeamBrace(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Beam - Brace", true);
        }

        private void BeamSplit(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Beam Split", true);
        }

        private void TopChord(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Top Chord", true);
        }

        private void BottomChord(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Bottom Chord", true);
        }

        private void VerticalWeb(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Vertical Web", true);
        }

        private void DiagonalWeb(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Diagonal Web", true);
        }

        private void Decor(UIApplication uiApp)
        {
            cInsertSpecificDetails.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, "Decor", true);
        }

        /// <summary>
        /// Makes the same call as InsertElements but appears only in the OAK layout, under the
        /// AnyElement label and icon.
        /// </summary>
        private void AnyElement(UIApplication uiApp)
        {
            // The local exists only because Start takes this string by ref; whatever the call
            // writes back is dropped when the method returns.
            var test = "";
            // A new, empty ElementSet is passed on each click, so nothing selected before carries
            // into the call through this argument.
            cInsertDetails.Start(uiApp, ref test, new ElementSet(), _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, true);
        }



        /// <summary>
        /// Explicit interface implementation, so it can be reached only through an
        /// IMovableMenuViewMainVM reference. It returns the lazy sequence for one layout, and the
        /// check is made again on each call, so a host that calls it again after the IsOAK result
        /// changes gets the other layout.
        /// </summary>
        IEnumerable<TaskAction> IMovableMenuViewMainVM.CreateTaskActions()
        {
            // Picks the twenty-four-action OAK list when true, otherwise the nine-action CLT list;
            // only one of the two iterators is returned per call.
            if (CreateMenu.IsOAK())
            {
                return CreateTaskActionsOAK();
            }
            else
            {
                return CreateTaskActionsCLT();
            }
        }


        /// <summary>
        /// Opens the Select Elements view without blocking; it does nothing while a
        /// SelectElementsVM is live, so repeated clicks do not open a second window.
        /// </summary>
        private void SelectElements(UIApplication uiApp)
        {
            // Reads SelectElementsVM's static Disposed flag; the same pattern is used on this
            // class, where true means no instance is live.
            var tempExternalHandler = SelectElementsVM.Disposed;
            if (tempExternalHandler)
            {
                // A new view model is built for each opening and gets the injector so that it can
                // reach the same settings paths.
                var viewModel = new SelectElementsVM(_framingSettingsPathsInjectorCLT);

                // Reuses the sub-view created in the constructor; the third argument is false
                // here.
                _myOpenAsyncView.Start(uiApp, viewModel, false);
            }
        }

        /// <summary>
        /// Starts the general detail-insert command with the smart-connections path and true; it is
        /// the same call AnyElement makes, reached from the CLT layout under the InsertElements
        /// label.
        /// </summary>
        private void InsertElements(UIApplication uiApp)
        {
            var test = "";
            cInsertDetails.Start(uiApp, ref test, new ElementSet(), _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, true);
        }

        /// <summary>
        /// Starts cAutoInsert with the smart-connections path and false; both layouts use this
        /// handler, with different icons and group strings.
        /// </summary>
        private void AutoInsert(UIApplication uiApp)
        {
            var autoInsert = new cAutoInsert();
            autoInsert.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, false);
        }

        /// <summary>
        /// Starts cUpdateByConfiguration on a new instance for each click, with the same path and
        /// false flag as AutoInsert.
        /// </summary>
        private void UpdateElements(UIApplication uiApp)
        {
            var prog = new cUpdateByConfiguration();
            prog.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, false);
        }

        /// <summary>
        /// The only handler that passes the shared ActionExecutor, so the state of that executor
        /// carries over between modify runs, unlike the per-click command objects.
        /// </summary>
        private void ModifyElements(UIApplication uiApp)
        {
            var prog = new cModifyUpdate();
            // The executor sits between the settings path and the boolean, which differs from the
            // three-argument Start calls on the other commands.
            prog.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath,_actionExecutor ,false);
        }

        /// <summary>
        /// Starts cDeleteSmartDetails; in the CLT list it is the first of four actions in group
        /// "6", and in the OAK list the first of four in group "4".
        /// </summary>
        private void DeleteElements(UIApplication uiApp)
        {
            var prog = new cDeleteSmartDetails();
            prog.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, false);
        }

        /// <summary>
        /// Starts cDeleteBySelected with the smart-connections path and false; both layouts use
        /// this handler with 16 pixel icons.
        /// </summary>
        private void DeleteSelected(UIApplication uiApp)
        {
            var deleteSelected = new cDeleteBySelected();
            deleteSelected.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, false);
        }

        /// <summary>
        /// Starts cDeleteAllInserted with the same arguments as the other delete handlers; only the
        /// command type differs.
        /// </summary>
        private void DeleteAll(UIApplication uiApp)
        {
            var prog = new cDeleteAllInserted();
            prog.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, false);
        }
        /// <summary>
        /// Starts cDeleteAllDetailsWithoutHost with the smart-connections path and false; it is the
        /// last action in both layouts.
        /// </summary>
        private void DeleteWoHost(UIApplication uiApp)
        {
            var prog = new cDeleteAllDetailsWithoutHost();
            prog.Start(uiApp, _framingSettingsPathsInjectorCLT.SetSmartConnectionsToolSettingsPath, false);
        }
        #endregion
    }
}
