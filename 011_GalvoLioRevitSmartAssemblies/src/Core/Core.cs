/*
 * Runs the SmartAssemblies commands and the assembly panel's operations. A command builds a Core
 * with the application, an action name and an optional setup callback. Start passes StartProtected
 * through the licence check, and StartProtected sets process-wide state, dispatches on the action
 * string and records a Result. The public static methods serve the panel: each opens its own
 * transaction or works inside the caller's, shows progress where asked and calls the refresh
 * callback when done. Several of them read CoreStatic.UiAppStatic, which only StartProtected sets,
 * so a command must have run first.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Brite.Controls;
using GalvoLio.ElementUtils;
using GalvoLio.Geometry;
using GalvoLio.Licensing;
using GalvoLio.ProgressBar;
using GalvoLio.Revit.Extentions.GravityPoint;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils.SmartAssemblySpecific;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ExtendedData;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations;
using GalvoLio.Revit.SmartAssemblies.Classes.GravityAndMass;
using GalvoLio.Revit.SmartAssemblies.Classes.GravityAndMass.NoSolidRebars;
using GalvoLio.Revit.SmartAssemblies.Forms;
using GalvoLio.Revit.SmartAssemblies.ShowAssembliesManager;
using GalvoLio.Revit.SmartAssemblies.TMP;
using GalvoLio.Revit.SmartAssemblies.TMP.Rebars.Options;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.SmartAssemblies.Core
{
    /// <summary>
    /// Keeps the application for static code that receives no UIApplication argument, such as the
    /// mass calculation and the configuration window.
    /// </summary>
    public static class CoreStatic
    {
        /// <summary>
        /// The application the running command was started in.
        /// </summary>
        public static UIApplication UiAppStatic;
    }

    /// <summary>
    /// Runs one SmartAssemblies command, and does the work of the assembly panel's buttons: create, update,
    /// update to another configuration, recalculate and edit the configuration of assemblies.
    /// </summary>
    public class Core
    {
        /// <summary>
        /// Each action name equals its command class name. StartProtected compares Action with
        /// these, and a name that matches none of them runs nothing and leaves Result Failed.
        /// </summary>
        public const string ActionCreateAssembly = "cCreateAssembly";
        public const string ActionUpdateAssembly = "cUpdateAssembly";
        public const string ActionDissasemble = "cDissasemble";
        public const string ActionShowAssemblies = "cShowAssemblies";
        public const string ActionPartialUpdate = "cPartialUpdateAssembly";
        public const string ActionRebarImagesOptions = "cRebarImagesOptions";

        public UIApplication UiApp;
        public string Action;

        /// <summary>
        /// Set by the tool that starts the command (the CLT tools set their settings folders with it).
        /// </summary>
        public Action CalledFromCLT;

        /// <summary>
        /// Stays Failed unless an action branch sets it.
        /// </summary>
        public Result Result = Result.Failed;

        /// <summary>
        /// StartProtected runs only if the SmartAssemblies licence check passes.
        /// </summary>
        public void Start()
        {
            // Reset first so that, when the licence check does not run StartProtected, the command
            // reports Failed.
            Result = Result.Failed;
            LicencingValidation.StartIfValid(StartProtected, Licenses.CheckForSmartAssembliesLicense);
        }

        public void StartProtected()
        {
            // Reset again because StartProtected is also called directly, without the licence
            // check.
            Result = Result.Failed;
            // Static and global state is set before any action, since the panel and the helpers
            // reached from the actions read it.
            CoreStatic.UiAppStatic = UiApp;
            CommonUiApplication.Application = UiApp;
            GLOBAL_SETTINGS.IsSmartAssembliesTool = true;
            AssemblyViewConfigItem.ViewTypeReader = AssemblyViewTypeInfo.GetAssemblyViewType;
            AssemblyViewConfigItem.ViewTypeWriter = AssemblyViewTypeInfo.SetAssemblyViewType;
            // The injected setup runs after the settings above, so anything it changes is what the
            // action sees. It also runs before the library path is defaulted, so a path it sets is
            // kept.
            CalledFromCLT?.Invoke();
            UIDocument uiDoc = UiApp.ActiveUIDocument;
            Document doc = uiDoc.Document;
            // Only an unset path is defaulted, to the Library folder beside the add-in's assembly.
            if (string.IsNullOrEmpty(ConfigAppDomain.GetComponentLibaryPath()))
                ConfigAppDomain.SetComponentLibaryPath(Path.Combine(Path.GetDirectoryName(typeof(Core).Assembly.Location), "Library"));
            LibraryUtilities.GetLibraryLocation(doc.DisplayUnitSystem, ConfigAppDomain.GetComponentLibaryPath(), true);
            // Only the action itself is guarded. Failures in the setup above propagate to Revit.
            try
            {
                switch (Action)
                {
                    case ActionCreateAssembly:
                        // A null category means the user cancelled picking, and it is reported as
                        // Cancelled.
                        Category category = GetCategoryToCreateAssembliesOf(uiDoc);
                        Result = category == null ? Result.Cancelled
                            : AssemblyModifyForm.ShowModifyAssemblies(false, category, " - " + category.Name, Localization.GetString("cCreateAssemblies", "Create Assemblies"),
                                UiApp, null, SmartDimensionsAvailableParametersProvider.Create(doc));
                        break;
                    case ActionUpdateAssembly:
                        // Update works on the Assemblies category and has no title suffix.
                        Result = AssemblyModifyForm.ShowModifyAssemblies(true, doc.Settings.Categories.get_Item(BuiltInCategory.OST_Assemblies), "",
                            Localization.GetString("cUpdateAssemblies", "Update Assemblies"), UiApp, null, SmartDimensionsAvailableParametersProvider.Create(doc));
                        break;
                    case ActionDissasemble:
                        Result = Dissasemble(uiDoc);
                        break;
                    case ActionShowAssemblies:
                        // These two windows always report Succeeded once shown.
                        ShowAssemblies(UiApp);
                        Result = Result.Succeeded;
                        break;
                    case ActionPartialUpdate:
                        Result = PartialUpdate(UiApp);
                        break;
                    case ActionRebarImagesOptions:
                        ShowRebarImagesOptions();
                        Result = Result.Succeeded;
                        break;
                }
            }
            catch (Exception ex)
            {
                // The error is only written to the console. The user sees no message, and the
                // command returns Failed.
                Console.WriteLine("[SmartAssemblies] " + Action + ": " + ex.Message);
                Result = Result.Failed;
            }
        }

        /// <summary>
        /// The Show Assemblies window (WPF: the windows are touched only here, so that the other commands run where WPF does not).
        /// </summary>
        private static void ShowAssemblies(UIApplication uiApp)
        {
            new ShowManager().ShowFloatingMenu(uiApp, Localization.GetString("FormShowAssemblies", "Show Assemblies"));
        }

        private static void ShowRebarImagesOptions()
        {
            ImageGeneratorOptionsSevice.ShowConfigurationWindow();
        }

        /// <summary>
        /// The category of the selected elements, or of the element the user picks.
        /// </summary>
        private static Category GetCategoryToCreateAssembliesOf(UIDocument uiDoc)
        {
            // The first selected element that has a category is used. Elements without a category
            // are passed over.
            Element element = SelectionUtils.GetSelectionElements(uiDoc).FirstOrDefault(x => x.Category != null);
            if (element == null)
            {
                try
                {
                    // PickObject throws OperationCanceledException when the user presses Esc, and
                    // that becomes a null category.
                    element = uiDoc.Document.GetElement(uiDoc.Selection.PickObject(Autodesk.Revit.UI.Selection.ObjectType.Element, null,
                        Localization.GetString("messageSelectElementToCreateAssemblies", "Select an element of the category to create assemblies of")));
                }
                catch (Autodesk.Revit.Exceptions.OperationCanceledException)
                {
                    return null;
                }
            }
            return element?.Category;
        }

        private static Result Dissasemble(UIDocument uiDoc)
        {
            // With no assemblies, the method returns Cancelled before any transaction starts.
            var assemblies = SmartAssemblySelectionManager.GetSelectedOrPrompt(uiDoc, Localization.GetString("messageSlectAssemblyToUpdate"), true, true, false);
            if (assemblies.Count == 0)
                return Result.Cancelled;
            var tr = new Transaction(uiDoc.Document, Localization.GetString("cDissasemble", "Disassemble"));
            // The transaction is passed by ref so the helper can set it up, or replace it, before
            // it starts.
            AssemblyCreator.SetAssemblyDisassembleTransactionPreprocessor(ref tr);
            tr.Start();
            // All assemblies are disassembled in one transaction, so the whole step undoes at
            // once.
            foreach (var assembly in assemblies)
            {
                assembly.Disassemble();
            }
            tr.Commit();
            return Result.Succeeded;
        }

        private static Result PartialUpdate(UIApplication uiApp)
        {
            Document doc = uiApp.ActiveUIDocument.Document;
            var tr = new Transaction(doc, Localization.GetString("cUpdateAssemblies", "Update Assemblies"));
            // The transaction is set up before Start, as in Dissasemble.
            AssemblyCreator.SetAssemblyTransactionPreprocessor(ref tr);
            tr.Start();
            Result result = new AssemblyPartialUpdateService(uiApp, tr, SmartDimensionsAvailableParametersProvider.Create(doc)).Update();
            // The service may end the transaction itself. Only a transaction that is still started
            // gets committed on success or rolled back otherwise.
            if (tr.GetStatus() == TransactionStatus.Started)
            {
                if (result == Result.Succeeded) tr.Commit();
                else tr.RollBack();
            }
            return result;
        }

        /// <summary>
        /// Creates an assembly of each element by the configuration, named by the element's mark; stops when the
        /// user cancels.
        /// </summary>
        public static void CreateAssembliesFormList(DefaultWorkShopmanager conf, List<Element> elements, Document doc, ISmartDimensionsAvailableParameterFilters documentParameterProvider, Action<object, EventArgs> refresh)
        {
            // With nothing to do, the method returns early, without a progress window or refresh.
            if (conf == null || elements.Count == 0)
                return;
            string title = Localization.GetString("cCreateAssemblies", "Create Assemblies");
            Progress.Show(title, true, false);
            Progress.ShowCancelButton();
            try
            {
                // The creator calls back into CalculateMassAndInsertGravityPoint for mass and the
                // gravity point, and into AskToContinueWhenNameExists when a name is already
                // taken.
                var creator = new AssemblyCreator(doc, CalculateMassAndInsertGravityPoint, AskToContinueWhenNameExists, true, true, title, conf, documentParameterProvider);
                for (int i = 0; i < elements.Count; i++)
                {
                    if (Progress.WasTerminatedByUser)
                        break;
                    Element element = elements[i];
                    // The assembly is named by the element's Mark, and the same text appears in
                    // the progress status.
                    string name = element.GetParameterValueString(BuiltInParameter.ALL_MODEL_MARK);
                    Progress.SetStatus(string.Format(Localization.GetString("messageCreatingAssembliesCount", "Creating {0} of {1} Assembly(ies). Assembly name - {2}"), i + 1, elements.Count, name));
                    // A true return from the creator stops the loop at once, before this element's
                    // configuration is stored. The cancel button is checked at the top of the next
                    // pass.
                    if (creator.CreateAssemblyFromElements(element, name, VectorUtils.CalculateFacingOrientation(element), out AssemblyInstance instance))
                        break;
                    // The instance can be null or already deleted. Only a valid one gets its
                    // configuration stored.
                    if (instance != null && instance.IsValidObject)
                        PersistConfiguration(instance, conf, element);
                }
            }
            finally
            {
                // The progress window closes even when an error escapes. In that case the refresh
                // below does not run.
                Progress.Hide(true);
            }
            refresh?.Invoke(null, null);
        }

        /// <summary>
        /// Keeps on the new assembly the configuration it was made with.
        /// </summary>
        private static void PersistConfiguration(AssemblyInstance instance, DefaultWorkShopmanager conf, Element mainElement)
        {
            // Each new assembly gets its own transaction, named after the configuration.
            using (var tr = new Transaction(instance.Document, conf.ConfigurationName))
            {
                tr.Start();
                // One timestamp serves both the stored info and the shared parameters, so they
                // agree.
                DateTime now = DateTime.Now;
                // conf.Date is stored as the configuration date. AssemblyDataForMoifyForm.FillInfo
                // later compares it with the repository's date to mark the assembly NeedUpdate.
                // The dimensioning configuration id is stored as "-1".
                new AssemblyInfo(now, conf.Date, conf.ConfigurationName, "-1").Persist(instance);
                AssemblyInfo.SetSharedParameterValues(new List<Element> { instance, mainElement }, conf, now);
                tr.Commit();
            }
        }

        private static bool AskToContinueWhenNameExists(string name)
        {
            // Only the Continue button returns true. Cancel all, or closing the box, returns
            // false.
            var buttons = new List<MessageBoxExButton>
            {
                new MessageBoxExButton("Continue", "_Continue"),
                new MessageBoxExButton("Cancel", "_Cancel all")
            };
            return MessageBoxEx.Show(string.Format(Localization.GetString("messageAssemblyNameExists", "An assembly named {0} exists already. The new assembly keeps its own name."), name),
                Localization.GetString("cCreateAssemblies", "Create Assemblies"), buttons, icon: MessageBoxExIcons.Question) == "Continue";
        }

        private static void CalculateMassAndInsertGravityPoint(DefaultWorkShopmanager conf, AssemblyInstance assembly, Element mainElement)
        {
            var members = AssemblyUtils.GetMembers(assembly);
            // The rebar masses are computed before the mass calculation that queries them and
            // cleared after it, so Pre and Post bracket that call.
            var noSolidRebarMass = new NoSolidRebarMass(assembly, conf);
            noSolidRebarMass.PreGravityMassCalculation(members);
            Tuple<AssemblyInstance, List<Tuple<ElementId, Element, GravityPointManager.GravityPointMissinCommponent, GravityPointManager.GravityPointErroLogItemTextData>>> tuple = null;
            UIApplication uiApp = CoreStatic.UiAppStatic;
            // The gravity point is inserted only when the configuration's view settings ask for
            // it. The mass parameter names match those UpdateAssemblies passes.
            GravityPointManager.CalculateAssemblyMass(assembly, mainElement, ref members, uiApp, ref tuple, new List<View>(), conf.AssemblyViewsConfig.InsertGravityPoint,
                LibraryUtilities.GetLibraryLocation(assembly.Document.DisplayUnitSystem, ConfigAppDomain.GetComponentLibaryPath()),
                elementMassParameterName: "Element Mass", assemblyMassParameterName: "Assembly Mass", limitGpUpdateOnlyToGpZLvel: false, limitGpUpdateOnlyToGpZLvelAndZeroXYPOint: true,
                onlyCalculate: false, funcMaterialElementSelector: null, predicateElementAllowedForMassCalculation: SmartAssemblyUtils.IsElementAllowedForGravityPointCalculation,
                noSolidRebarMass: noSolidRebarMass);
            noSolidRebarMass.PostGravityMassCalculation();
            // Runs after the mass calculation, so the coordinates read the gravity point as that
            // calculation left it.
            new GravityPointCoordinates(assembly, mainElement).SetCoordinateParameters();
        }

        /// <summary>
        /// Opens the configuration of the assembly for editing; the panel then reloads the configurations and shows which
        /// assemblies the saved one leaves out of date.
        /// </summary>
        public static void EditWdcType(AssemblyInstance assembly, DefaultWorkShopmanager conf, AssemblyInfo info, Action<object, EventArgs> refresh, ISmartDimensionsAvailableParameterFilters documentParameterProvider)
        {
            // The name falls back from the configuration to the assembly's stored info, then to
            // "", the default configuration.
            var form = InitWorkshopDrawingForm(conf?.ConfigurationName ?? info?.ConfigurationName ?? "", sdcEditOnly: true);
            if (form.ShowDialog() == true)
            {
                // A dialog closed with true reloads the panel's configurations. Any other result
                // changes nothing.
                AssemblyModifyForm.UpdateWorkshopConfigs();
            }
        }

        /// <summary>
        /// Updates each assembly to its configuration; stops when the user cancels.
        /// </summary>
        public static void UpdateAssemblies(List<AssemblyInstance> assemblies, Action<object, EventArgs> refresh, ISmartDimensionsAvailableParameterFilters documentParameterProvider)
        {
            if (assemblies.Count == 0)
                return;
            string title = Localization.GetString("cUpdateAssemblies", "Update Assemblies");
            // One transaction covers all assemblies and is taken from the first one's document, so
            // all of them must share that document.
            var tr = new Transaction(assemblies[0].Document, title);
            AssemblyCreator.SetAssemblyTransactionPreprocessor(ref tr);
            tr.Start();
            Progress.Show(title, true, false);
            Progress.ShowCancelButton();
            try
            {
                for (int i = 0; i < assemblies.Count; i++)
                {
                    Progress.SetStatus(string.Format(Localization.GetString("messageUpdatingAssembliesCount", "Updating {0} of {1} Assembly(ies). Assembly name - {2}"), i + 1, assemblies.Count, assemblies[i].Name));
                    // A true return from the updater stops the loop. Assemblies updated before it
                    // stay in the transaction.
                    if (AssmeblyUpdater.UpdateAssemblie(assemblies[i], tr, documentParameterProvider))
                        break;
                }
            }
            finally
            {
                Progress.Hide(true);
                // The transaction is committed in finally if still started, so work done before an
                // error is kept even as the error propagates. In that case refresh does not run.
                if (tr.GetStatus() == TransactionStatus.Started)
                    tr.Commit();
            }
            refresh?.Invoke(null, null);
        }

        /// <summary>
        /// Updates each assembly in the transaction, by the partial settings of its configuration when given.
        /// </summary>
        public static Result UpdateAssemblies(List<AssemblyInstance> assemblies, Transaction tr, ISmartDimensionsAvailableParameterFilters documentParameterProvider, bool showProgress, PartialUpdateSettingsByConfiguration updateSettings)
        {
            if (showProgress)
                Progress.Show(Localization.GetString("cUpdateAssemblies", "Update Assemblies"), true, false);
            try
            {
                foreach (var assembly in assemblies)
                {
                    // Cancel is honoured only while a progress window is shown. Returning
                    // Cancelled leaves the updates already made in the caller's transaction.
                    if (Progress.IsShown && Progress.WasTerminatedByUser)
                        return Result.Cancelled;
                    // Updates run in the caller's transaction; this method neither starts nor
                    // commits it.
                    AssmeblyUpdater.Update(assembly, tr, documentParameterProvider, null, "Element Mass", "Assembly Mass", false, updateSettings);
                }
            }
            finally
            {
                if (showProgress)
                    Progress.Hide(true);
            }
            return Result.Succeeded;
        }

        /// <summary>
        /// Gives the assemblies the configuration and updates them by it.
        /// </summary>
        public static void UpdateTo(List<AssemblyInstance> assemblies, DefaultWorkShopmanager conf, ISmartDimensionsAvailableParameterFilters documentParameterProvider, Action<object, EventArgs> refresh,
            bool showProgress, bool dropInstanceConfiguration, bool update)
        {
            // A null configuration or an empty list returns without refresh.
            if (conf == null || assemblies.Count == 0)
                return;
            using (var tr = new Transaction(assemblies[0].Document, conf.ConfigurationName))
            {
                tr.Start();
                foreach (var assembly in assemblies)
                {
                    // When asked, the assembly's own stored configuration is deleted before its
                    // info is read back and rewritten.
                    if (dropInstanceConfiguration)
                        AssemblyInfo.DeleteField(assembly, AssemblyPersistence.ConfigurationFieldName);
                    AssemblyInfo info = AssemblyInfo.Get(assembly);
                    // Only the configuration name changes; the update time and configuration date
                    // are kept. Because the old date is kept, FillInfo marks the assembly
                    // NeedUpdate unless that date equals the new configuration's date. An assembly
                    // with no info gets the current time and DateTime.MinValue.
                    new AssemblyInfo(info?.Updated ?? DateTime.Now, info?.ConfigurationDate ?? DateTime.MinValue, conf.ConfigurationName, info?.DimensioningConfigurationId ?? "-1").Persist(assembly);
                }
                tr.Commit();
            }
            // Without update, the configuration is only recorded, and the panel is refreshed to
            // show it.
            if (!update)
            {
                refresh?.Invoke(null, null);
                return;
            }
            // With progress, the cancellable UpdateAssemblies runs; otherwise
            // RecalculateAssemblies runs without a window. Both commit their own transaction and
            // refresh.
            if (showProgress)
                UpdateAssemblies(assemblies, refresh, documentParameterProvider);
            else
                RecalculateAssemblies(assemblies, documentParameterProvider, refresh, false, null);
        }

        /// <summary>
        /// Updates the assemblies by their configurations again, whether or not they are out of date.
        /// </summary>
        public static void RecalculateAssemblies(List<AssemblyInstance> assemblies, ISmartDimensionsAvailableParameterFilters documentParameterProvider, Action<object, EventArgs> refresh, bool showProgress,
            PartialUpdateSettingsByConfiguration updateSettings)
        {
            if (assemblies.Count == 0)
                return;
            var tr = new Transaction(assemblies[0].Document, Localization.GetString("buttonRecalculateAssemblies", "Recalculate"));
            AssemblyCreator.SetAssemblyTransactionPreprocessor(ref tr);
            tr.Start();
            // The result is ignored. After a cancel the transaction is still committed, keeping
            // the assemblies updated so far.
            UpdateAssemblies(assemblies, tr, documentParameterProvider, showProgress, updateSettings);
            if (tr.GetStatus() == TransactionStatus.Started)
                tr.Commit();
            refresh?.Invoke(null, null);
        }

        /// <summary>
        /// Asks for the configuration to give assemblies that have none, and updates them by it.
        /// </summary>
        public static void ChangeTo(List<AssemblyInstance> assemblies, ISmartDimensionsAvailableParameterFilters documentParameterProvider)
        {
            if (assemblies.Count == 0)
                return;
            var form = InitWorkshopDrawingForm("", sdcEditOnly: false);
            // A cancelled dialog, or no selected configuration, leaves the assemblies untouched.
            if (form.ShowDialog() != true || form.SelectedConfiguration == null)
                return;
            DefaultWorkShopmanager conf = form.SelectedConfiguration;
            // Asked by an update, inside its transaction, where Revit starts no other one: the assemblies take the
            // configuration and are updated by it there.
            foreach (var assembly in assemblies)
            {
                // Unlike in UpdateTo, the stored configuration is always dropped here, and each
                // assembly is updated as soon as its info is rewritten.
                AssemblyInfo.DeleteField(assembly, AssemblyPersistence.ConfigurationFieldName);
                AssemblyInfo info = AssemblyInfo.Get(assembly);
                new AssemblyInfo(info?.Updated ?? DateTime.Now, info?.ConfigurationDate ?? DateTime.MinValue, conf.ConfigurationName, info?.DimensioningConfigurationId ?? "-1").Persist(assembly);
                AssmeblyUpdater.Update(assembly, null, documentParameterProvider);
            }
        }

        /// <summary>
        /// The shop-drawing configuration window on the named configuration ("" the default one); with sdcEditOnly
        /// it edits that one alone, else any can be chosen.
        /// </summary>
        public static WorkshopDrawingForm InitWorkshopDrawingForm(string configurationName, bool sdcEditOnly)
        {
            // Null when no command has set the application or no document is active. It is passed
            // to the repository unchanged.
            Document doc = CoreStatic.UiAppStatic?.ActiveUIDocument?.Document;
            return new WorkshopDrawingForm(AssemblyViewConfigRepository.GetRepository(doc), configurationName, sdcEditOnly);
        }
    }
}
