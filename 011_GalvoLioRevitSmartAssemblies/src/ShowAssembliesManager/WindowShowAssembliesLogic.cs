/*
 * Static operations behind the window's commands. Each one starts from the current selection, or
 * prompts for assemblies, through GetSelectedOrPrompt with the same message and flags. Each does
 * nothing when no assembly is returned and swallows every exception, so the caller's next line
 * always runs. The two show operations resolve the primary assembly of the first pick through
 * MainAssemblyAndCopies. Isolation gathers the members of every pick, plus the assembly itself,
 * and hands them to the view controller.
 */
using Tallenex.Mui;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions.BIDGUI.ElementViewController;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Manager;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.MainAssembly;
using GalvoLio.Utilities;

using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

using System.Collections.Generic;
using System.Linq;

namespace GalvoLio.Revit.SmartAssemblies.ShowAssembliesManager
{
    public class WindowShowAssembliesLogic
    {
        public static void ShowMainAssembly_Task(UIDocument uiDoc)
        {
            try
            {
                var pickedAssemblies = SmartAssemblySelectionManager.GetSelectedOrPrompt(uiDoc, Localization.GetString("messageSlectAssemblyToUpdate"), true, true, false);
                if (!CollectionUtils.IsNullOrEmptyIList(pickedAssemblies))
                {
                    // Only the first pick is used; if three assemblies are selected, the other two
                    // are ignored.
                    var mainAssemblyInfo = new MainAssemblyAndCopies(pickedAssemblies.FirstOrDefault(), FramingAssemblyManagerUtils.GetMainAssemblieByOwningViews);
                    if (mainAssemblyInfo != null && mainAssemblyInfo.MainAssemblie != null)
                    {
                        GalvoLio.ElementUtils.ViewUtils.ShowAndSelectElement(mainAssemblyInfo.MainAssemblie);
                    }
                    else
                    {
                        // Only this command reports a missing primary assembly;
                        // ShowMainAndSecondaryAssembly_Task does nothing in that case.
                        MessageBoxUtilities.ShowMessage1(Localization.GetString("messagePrimaryAssemblyWasNotFound"), System.Windows.Forms.MessageBoxIcon.Warning, true, false);
                    }
                }
            }
            catch
            {
            }
        }
        public static void ShowMainAndSecondaryAssembly_Task(UIDocument uiDoc)
        {
            try
            {
                var pickedAssemblies = SmartAssemblySelectionManager.GetSelectedOrPrompt(uiDoc, Localization.GetString("messageSlectAssemblyToUpdate"), true, true, false);
                if (!CollectionUtils.IsNullOrEmptyIList(pickedAssemblies))
                {
                    var mainAssemblyInfo = new MainAssemblyAndCopies(pickedAssemblies.FirstOrDefault(), FramingAssemblyManagerUtils.GetMainAssemblieByOwningViews);
                    if (mainAssemblyInfo != null && !CollectionUtils.IsNullOrEmptyIList(mainAssemblyInfo.AllAssembliesOfMainType))
                    {
                        // AllAssembliesOfMainType is cast to Element so the whole group can be
                        // shown and selected in one call.
                        GalvoLio.ElementUtils.ViewUtils.ShowAndSelectElements(mainAssemblyInfo.AllAssembliesOfMainType.Cast<Element>().ToList());
                    }
                }
            }
            catch
            {
            }
        }
        public static void IsolateSelectedAssemblies_Task(UIDocument uiDoc, ref ElementViewControl elementViewController)
        {
            try
            {
                var pickedAssemblies = SmartAssemblySelectionManager.GetSelectedOrPrompt(uiDoc, Localization.GetString("messageSlectAssemblyToUpdate"), true, true, false);
                if (!CollectionUtils.IsNullOrEmptyIList(pickedAssemblies))
                {
                    // The selection is cleared before the elements to isolate are collected.
                    SelectionUtils.ClearSelection(uiDoc);
                    var elements = new List<Element>();
                    foreach (var item in pickedAssemblies)
                    {
                        // Each assembly has its own try, so one that fails is skipped and the
                        // others are still collected.
                        try
                        {

                            var members = AssemblyUtils.GetMembers(item);
                            if (!CollectionUtils.IsNullOrEmptyIList(members))
                            {
                                elements.AddRange(members);
                            }
                            // The assembly itself is added unless an element with its Id is
                            // already in the list, e.g. members [m1, m2] of assembly A give [m1,
                            // m2, A]. Members shared by two assemblies are not deduplicated.
                            if (!elements.Any(x => x.Id == item.Id))
                            {
                                elements.Add(item);
                            }
                        }
                        catch
                        {
                        }
                    }

                    // This is still called when every assembly failed, in which case it receives
                    // an empty list.
                    elementViewController.InitIsolateElements(elements);
                }
            }
            catch
            {
            }
        }

    }
}
