/*
 * Entry points of the SmartDetails insert, update and delete commands. Each Start wraps its work
 * in Core.Start, which runs the setup callback and, when asked, the licence check before the work;
 * the two insert commands pass false and skip the check. The work finds its elements through
 * DetailsCommands: the current selection, else a pick or every matching element of the model. It
 * hands them to DetailsManager, and Report turns the returned warnings into a dialog and a Result.
 * A persisted IHInfo on an element is what marks it as having details, for both DetailsFilter and
 * WithDetails.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;
using GalvoLio.Common.Excecutors.Implementations;
using GalvoLio.Revit.SmartDetails.Forms;
using GalvoLio.Revit.SmartDetails.HelperClasses;

namespace GalvoLio.Revit.SmartDetails.Commands
{
    /// <summary>
    /// Inserts the details of the named configuration on the selected elements, or on the elements the user picks.
    /// </summary>
    public static class cInsertSpecificDetails
    {
        public static Result Start(UIApplication uiApp, Action toolSetupInjection, string configurationName, bool pickElements)
        {
            // The overload without a message is used, so the warning text is dropped, though
            // Insert still shows its dialogs.
            return Core.Start(() => DetailsCommands.Insert(uiApp, configurationName, pickElements), toolSetupInjection, false);
        }
    }

    /// <summary>
    /// Inserts the details of the default configuration on the given elements, else on the selected ones, else on
    /// those the user picks.
    /// </summary>
    public static class cInsertDetails
    {
        public static Result Start(UIApplication uiApp, ref string message, ElementSet elements, Action toolSetupInjection, bool pickElements)
        {
            // Elements handed in become the selection, because Insert reads the selection and not
            // the set. An empty set leaves the user's own selection in place.
            List<ElementId> given = elements.Cast<Element>().Select(x => x.Id).ToList();
            if (given.Count > 0)
                uiApp.ActiveUIDocument.Selection.SetElementIds(given);
            // A local is used because the lambda cannot capture the ref parameter. Once Core.Start
            // returns, it holds the joined warnings or the missing-configuration text.
            string warnings = "";
            Result result = Core.Start(() => DetailsCommands.Insert(uiApp, SmartDetailsConfigurationRepository.GetRepository().DefaultConfigInfo.ConfigurationName, pickElements, out warnings), toolSetupInjection, false);
            // The message is set on every run, so it is empty when there were no warnings.
            message = warnings;
            return result;
        }
    }

    /// <summary>
    /// Inserts the default configuration's details on each selected framing member (each one of the model when none
    /// is selected) that has no details yet.
    /// </summary>
    public class cAutoInsert
    {
        public Result Start(UIApplication uiApp, Action toolSetupInjection, bool checkForLicence = true)
        {
            return Core.Start(() =>
            {
                SmartDetailsConfigurationRepository repository = SmartDetailsConfigurationRepository.GetRepository();
                // Elements that already have a persisted IHInfo are skipped, so a second run adds
                // no second set of details.
                List<Element> elements = DetailsCommands.SelectedOrAllFraming(uiApp).Where(x => IHInfo.GetPersisted(x) == null).ToList();
                // Report gets the count of elements still without details. Zero, as when every one
                // already has details, makes the result Cancelled.
                return DetailsCommands.Report(DetailsManager.InsertDetails(elements, repository.GetConfigByName(repository.DefaultConfigInfo.ConfigurationName), false), elements.Count);
            }, toolSetupInjection, checkForLicence);
        }
    }

    /// <summary>
    /// Inserts the details of the selected elements (of every element that has details when none is selected) again,
    /// with their configurations as they are now.
    /// </summary>
    public class cUpdateByConfiguration
    {
        public Result Start(UIApplication uiApp, Action toolSetupInjection, bool checkForLicence = true)
        {
            return Core.Start(() =>
            {
                List<Element> elements = DetailsCommands.SelectedOrAllWithDetails(uiApp);
                return DetailsCommands.Report(DetailsManager.UpdateElements(elements, SmartDetailsConfigurationRepository.GetRepository()), elements.Count);
            }, toolSetupInjection, checkForLicence);
        }
    }

    /// <summary>
    /// Opens the elements that have details in the SmartDetails manager, to modify or update them; it opens through
    /// the caller's executor, once Revit can take changes.
    /// </summary>
    public class cModifyUpdate
    {
        public Result Start(UIApplication uiApp, Action toolSetupInjection, ActionExecutor executor, bool checkForLicence = true)
        {
            return Core.Start(() =>
            {
                // The form opens inside the executor's callback, with the application that
                // callback passes rather than uiApp. Succeeded is returned as soon as the work is
                // handed over.
                executor.Execute(app => SmartDetailsModifyForm.ShowModifyDetails(true, Tallenex.Mui.Localization.GetString("cSmartDetailsUpdateManager", "Smart Details: update"), app));
                return Result.Succeeded;
            }, toolSetupInjection, checkForLicence);
        }
    }

    /// <summary>
    /// Deletes the details of the selected elements, or of the elements the user picks.
    /// </summary>
    public class cDeleteSmartDetails
    {
        public Result Start(UIApplication uiApp, Action toolSetupInjection, bool checkForLicence = true)
        {
            return Core.Start(() =>
            {
                // The DetailsFilter applies both to the selection and to the pick. A cancelled
                // pick gives an empty list, which ends the command as Cancelled.
                List<Element> elements = DetailsCommands.SelectedOrPicked(uiApp, new DetailsFilter()).ToList();
                if (elements.Count == 0)
                    return Result.Cancelled;
                DetailsManager.DeleteDetails(elements);
                return Result.Succeeded;
            }, toolSetupInjection, checkForLicence);
        }
    }

    /// <summary>
    /// Deletes the selected details (inserted elements); their elements keep the others. An element left without
    /// details loses its details data and gravity point.
    /// </summary>
    public class cDeleteBySelected
    {
        public Result Start(UIApplication uiApp, Action toolSetupInjection, bool checkForLicence = true)
        {
            return Core.Start(() =>
            {
                Document document = uiApp.ActiveUIDocument.Document;
                // The selection is kept as a set, because it is probed once per detail id of every
                // element below.
                HashSet<ElementId> selected = new HashSet<ElementId>(uiApp.ActiveUIDocument.Selection.GetElementIds());
                List<ElementId> deleted = new List<ElementId>();
                using (var transaction = new Transaction(document, Tallenex.Mui.Localization.GetString("buttonDeleteDetails", "Delete Details")))
                {
                    transaction.Start();
                    // Every element with details is checked, not just the selected ones, because
                    // the selection holds the inserted detail elements and not their hosts.
                    foreach (Element element in DetailsCommands.WithDetails(document))
                    {
                        IHInfo info = IHInfo.GetPersisted(element);
                        // These are the detail ids this element holds that are also selected. For
                        // example, an element holding details 1, 2 and 3 with 2 selected keeps 1
                        // and 3.
                        List<ElementId> ids = info.DetailIds.Where(selected.Contains).ToList();
                        if (ids.Count == 0)
                            continue;
                        info.DetailIds = info.DetailIds.Except(ids).ToList();
                        // If some details remain, only the shortened list is written back.
                        if (info.DetailIds.Count > 0)
                            info.Persist(element);
                        else
                        {
                            // When the last detail is removed, DeleteInserted runs while info
                            // still describes the element, and then the entity of IHInfo's schema
                            // is removed from it.
                            DetailsManager.DeleteInserted(element, info, true);
                            element.DeleteEntity(IHInfo.GetSchema());
                        }
                        deleted.AddRange(ids);
                    }
                    // If no selected id belongs to any element's details, nothing has changed: the
                    // transaction is rolled back and the command reports Cancelled.
                    if (deleted.Count == 0)
                    {
                        transaction.RollBack();
                        return Result.Cancelled;
                    }
                    // The detail elements themselves are deleted last, in one call, after every
                    // host's data has been rewritten.
                    document.Delete(deleted);
                    transaction.Commit();
                }
                return Result.Succeeded;
            }, toolSetupInjection, checkForLicence);
        }
    }

    /// <summary>
    /// Deletes the details of every element of the model.
    /// </summary>
    public class cDeleteAllInserted
    {
        public Result Start(UIApplication uiApp, Action toolSetupInjection, bool checkForLicence = true)
        {
            return Core.Start(() =>
            {
                DetailsManager.DeleteDetails(DetailsCommands.WithDetails(uiApp.ActiveUIDocument.Document));
                return Result.Succeeded;
            }, toolSetupInjection, checkForLicence);
        }
    }

    /// <summary>
    /// Deletes the details and gravity points (instances of the configurations' types) that no element holds any more.
    /// </summary>
    public class cDeleteAllDetailsWithoutHost
    {
        public Result Start(UIApplication uiApp, Action toolSetupInjection, bool checkForLicence = true)
        {
            return Core.Start(() =>
            {
                Document document = uiApp.ActiveUIDocument.Document;
                SmartDetailsConfigurationRepository repository = SmartDetailsConfigurationRepository.GetRepository();
                // These are the detail and gravity point type names of every configuration. An
                // instance of a type with any other name is never deleted.
                HashSet<string> typeNames = new HashSet<string>(repository.Configurations.SelectMany(x => new[] { x.Item.DetailTypeName, x.Item.GravityPointTypeName }));
                HashSet<string> held = new HashSet<string>();
                foreach (Element element in DetailsCommands.WithDetails(document))
                {
                    IHInfo info = IHInfo.GetPersisted(element);
                    // UniqueIds are collected because the gravity point is held by its UniqueId
                    // string. Detail ids whose element no longer exists are skipped.
                    held.UnionWith(info.DetailIds.Select(x => document.GetElement(x)?.UniqueId).Where(x => x != null));
                    held.Add(info.ElementGravityPoint.InsertedGravityPointGuid);
                }
                // An instance is an orphan when its type name belongs to a configuration and no
                // element holds its UniqueId.
                List<ElementId> orphans = new FilteredElementCollector(document).OfClass(typeof(FamilyInstance)).Cast<FamilyInstance>()
                    .Where(x => typeNames.Contains(x.Symbol.Name) && !held.Contains(x.UniqueId)).Select(x => x.Id).ToList();
                // With nothing to delete, the command reports Cancelled without opening a
                // transaction.
                if (orphans.Count == 0)
                    return Result.Cancelled;
                using (var transaction = new Transaction(document, Tallenex.Mui.Localization.GetString("buttonDeleteDetails", "Delete Details")))
                {
                    transaction.Start();
                    document.Delete(orphans);
                    transaction.Commit();
                }
                return Result.Succeeded;
            }, toolSetupInjection, checkForLicence);
        }
    }

    internal static class DetailsCommands
    {
        public static Result Insert(UIApplication uiApp, string configurationName, bool pickElements)
        {
            return Insert(uiApp, configurationName, pickElements, out _);
        }

        public static Result Insert(UIApplication uiApp, string configurationName, bool pickElements, out string message)
        {
            message = "";
            SmartDetailsConfiguration configuration = SmartDetailsConfigurationRepository.GetRepository().GetConfigByName(configurationName);
            // An unknown name fails at once, before any selection or pick. It shows a dialog, and
            // the same text goes to message.
            if (configuration == null)
            {
                message = Tallenex.Mui.Localization.GetString("messageConfigurationNotFound", "no details configuration") + " '" + configurationName + "'";
                TaskDialog.Show("SmartDetails", message);
                return Result.Failed;
            }
            List<Element> elements = Selected(uiApp);
            // The selection is empty here, so SelectedOrPicked goes straight to the pick. The pick
            // accepts only elements located by a curve or a point.
            if (elements.Count == 0 && pickElements)
                elements = SelectedOrPicked(uiApp, new ElementFilter(x => x.Location is LocationCurve || x.Location is LocationPoint));
            if (elements.Count == 0)
                return Result.Cancelled;
            List<string> warnings = DetailsManager.InsertDetails(elements, configuration, false);
            message = string.Join(Environment.NewLine, warnings);
            return Report(warnings, elements.Count);
        }

        public static Result Report(List<string> warnings, int count)
        {
            // A count of zero means nothing was tried: the result is Cancelled with no dialog,
            // even when warnings exist.
            if (count == 0)
                return Result.Cancelled;
            // Any warning shows them all in one dialog and makes the run Failed.
            if (warnings.Count > 0)
            {
                TaskDialog.Show("SmartDetails", string.Join(Environment.NewLine, warnings));
                return Result.Failed;
            }
            return Result.Succeeded;
        }

        public static List<Element> Selected(UIApplication uiApp)
        {
            Document document = uiApp.ActiveUIDocument.Document;
            // Ids that resolve to no element are dropped.
            return uiApp.ActiveUIDocument.Selection.GetElementIds().Select(document.GetElement).Where(x => x != null).ToList();
        }

        public static List<Element> SelectedOrPicked(UIApplication uiApp, ISelectionFilter filter)
        {
            List<Element> selected = Selected(uiApp).Where(filter.AllowElement).ToList();
            if (selected.Count > 0)
                return selected;
            try
            {
                // The user may pick several elements, and the same filter applies to them.
                // Pressing Esc throws OperationCanceledException, which is turned into an empty
                // list so that callers treat it as a cancel.
                return uiApp.ActiveUIDocument.Selection.PickObjects(Autodesk.Revit.UI.Selection.ObjectType.Element, filter, "Select the elements")
                    .Select(x => uiApp.ActiveUIDocument.Document.GetElement(x)).ToList();
            }
            catch (Autodesk.Revit.Exceptions.OperationCanceledException)
            {
                return new List<Element>();
            }
        }

        public static List<Element> SelectedOrAllFraming(UIApplication uiApp)
        {
            List<Element> framing = Selected(uiApp).Where(IsFraming).ToList();
            if (framing.Count > 0)
                return framing;
            // When no framing is selected, every structural framing instance of the document is
            // taken, whatever else was selected.
            return new FilteredElementCollector(uiApp.ActiveUIDocument.Document).OfCategory(BuiltInCategory.OST_StructuralFraming).OfClass(typeof(FamilyInstance)).ToList();
        }

        public static List<Element> SelectedOrAllWithDetails(UIApplication uiApp)
        {
            // A selection without any element that has details falls back to every element of the
            // model that has them.
            List<Element> elements = Selected(uiApp).Where(x => IHInfo.GetPersisted(x) != null).ToList();
            if (elements.Count > 0)
                return elements;
            return WithDetails(uiApp.ActiveUIDocument.Document);
        }

        public static List<Element> WithDetails(Document document)
        {
            // Element types are excluded, and every instance is read for IHInfo, so this walks the
            // whole model.
            return new FilteredElementCollector(document).WhereElementIsNotElementType().Where(x => IHInfo.GetPersisted(x) != null).ToList();
        }

        private static bool IsFraming(Element element)
        {
            // The category id's long Value is compared with the built-in category's numeric value.
            // An element with no category fails the test.
            return element is FamilyInstance && element.Category?.Id.Value == (long)BuiltInCategory.OST_StructuralFraming;
        }
    }

    internal class ElementFilter : ISelectionFilter
    {
        private readonly Func<Element, bool> _allow;

        public ElementFilter(Func<Element, bool> allow)
        {
            _allow = allow;
        }

        /// <summary>
        /// The element test is whatever function the filter was built with.
        /// </summary>
        public bool AllowElement(Element elem) => _allow(elem);

        /// <summary>
        /// No reference is ever accepted, so picks are by whole element only.
        /// </summary>
        public bool AllowReference(Reference reference, XYZ position) => false;
    }

    internal class DetailsFilter : ElementFilter
    {
        /// <summary>
        /// An element qualifies when it carries a persisted IHInfo, both in the selection check and
        /// in the pick.
        /// </summary>
        public DetailsFilter() : base(x => IHInfo.GetPersisted(x) != null)
        {
        }
    }
}
