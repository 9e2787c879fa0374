/*
 * Brings an existing Revit assembly instance back in line with its workshop drawing configuration.
 * It syncs members, orientation, views, mass and gravity point, dimensions, sheets, schedules and
 * take-offs. Control runs from UpdateAssemblie into Update, which resolves the configuration
 * (GetConfiguration, then CheckConfig) and syncs members. It may rebuild views through
 * ConfigurationChanged, then hands the heavy work to UpdateAssemblyInner. The caller's Transaction
 * is shared by all steps and is committed and restarted several times along the way, so it must be
 * started when passed in. The T4R flag in GLOBAL_DIMENSION_SETTINGS is global state that member
 * selection reads, and nearly every step swallows its own exceptions, so a failure leaves a
 * partial update without any error surfacing here.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using Autodesk.Revit.UI;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions.GravityPoint;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.Geometry;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser;
using GalvoLio.Revit.Extentions;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Manager;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Utils.SmartAssemblySpecific;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Views;
using GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.Views.Annotations;
using GalvoLio.Revit.FramingExtensions4D.Classes.Views.MakeshiftAssembly;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ExtendedData;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Helpers;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement.Rotate;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement.ViewerManagement;
using GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations;
using GalvoLio.Revit.FramingExtensions4D.Forms.AssemblyErrorReport;
using GalvoLio.Revit.SmartAssemblies.Classes.GravityAndMass;
using GalvoLio.Revit.SmartAssemblies.Classes.GravityAndMass.NoSolidRebars;
using GalvoLio.Revit.SmartAssemblies.Core;
using GalvoLio.Revit.FramingExtensions4D.Forms;
using GalvoLio.Revit.SmartAssemblies.TMP.Rebars;
using GalvoLio.Revit.SmartAssemblies.Classes;
using GalvoLio.WorkshopDrawings;
using GalvoLio.WorkshopDrawings.Assembly;
using GalvoLio.WorkshopDrawings.Assembly.Log;
using GalvoLio.WorkshopDrawings.Model;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.UI.Selection;
using Brite.Controls;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Runtime.Versioning;
using System.Text;
using System.Windows;
using static GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations.AssemblyViewConfigRepository;
using GalvoLio.ProgressBar;
using Progress = GalvoLio.ProgressBar.Progress;
using Tallenex.Mui;
using GalvoLio.Repository;
using GalvoLio.Repository.Configuration;
using System.Windows.Media.Imaging;

namespace GalvoLio.Revit.SmartAssemblies.TMP
{
    public static class AssmeblyUpdater
    {
        /// <summary>
        /// Builds the dimension parameter provider from the assembly's document and delegates to
        /// the overload below; the document is read with a null-conditional, but the overload still
        /// reads assembly.Name when it opens its own progress window.
        /// </summary>
        public static bool UpdateAssemblie(AssemblyInstance assembly, Transaction tr)
        {
            return UpdateAssemblie(assembly, tr, documentParameterProvider: FramingDimensioning.DataAccess.Repositories.SmartDimensionsAvailableParametersProvider.Create(assembly?.Document));
        }

        /// <summary>
        /// Runs one assembly update inside a progress window, opening one only if none is showing
        /// yet, so a batch caller that already owns the bar keeps it. The result is true only while
        /// the bar is shown and the user has terminated it, that is when the update was cancelled.
        /// </summary>
        public static bool UpdateAssemblie(AssemblyInstance assembly, Transaction tr, FramingDimensioning.DataAccess.Repositories.ISmartDimensionsAvailableParameterFilters documentParameterProvider)
        {
            var progressWasVisible = Progress.IsShown;
            if (!progressWasVisible)
            {
                Progress.Show($"{Localization.GetString("cUpdateAssemblies")}", true, false);
                Progress.ShowCancelButton();
                // The counter is fixed at 1 of 1 because this path updates a single assembly.
                Progress.SetStatus($"{string.Format(Localization.GetString("messageUpdatingAssembliesCount", "Updating {0} of {1} Assembly(ies). Assembly name - {2}"), 1, 1, assembly.Name)}");
            }

            // No dimension callback is passed, so UpdateAssemblyInner creates dimensions itself
            // through AssemblyDimensionManager; the mass parameter names passed here equal the
            // defaults of Update.
            Update(assembly, tr, documentParameterProvider, null, "Element Mass", "Assembly Mass");

            // Read before Hide runs, because the value depends on Progress.IsShown, which hiding
            // would change.
            var result = Progress.IsShown && Progress.WasTerminatedByUser;

            if (!progressWasVisible)
            {
                // Only a window this method opened is hidden, leaving an outer caller's progress
                // bar in place.
                Progress.Hide(true);
            }

            return result;
        }

        /// <summary>
        /// Orchestrates one assembly update and returns the workshop configuration it used. It
        /// returns null when the assembly is null, when no configuration can be found, or when
        /// CheckConfig reports a cancel. recreateDimensions, when given, replaces dimension
        /// creation and also skips the dimensioning-config check. updateSettingsByConfiguration
        /// picks partial-update settings by configuration name, and null means a full update. Any
        /// exception is swallowed, and whatever conf held at that point is returned.
        /// </summary>
        public static DefaultWorkShopmanager Update(AssemblyInstance assembly, Transaction transaction, FramingDimensioning.DataAccess.Repositories.ISmartDimensionsAvailableParameterFilters documentParameterProvider,
            Action<AssemblyViewConfig, List<Element>, List<View>, Transform> recreateDimensions = null, string elementMassParameterName = "Element Mass", string assemblyMassParameterName = "Assembly Mass", bool updateByDc = false
            , PartialUpdateSettingsByConfiguration updateSettingsByConfiguration = null)
        {
            // Filled by GetConfiguration through ref; it stays the return value even if a later
            // step throws.
            DefaultWorkShopmanager conf = null;
            try
            {
                if (assembly != null)
                {
                    // 1. Get AssemblyConfig from instance or persisted info
                    var updateByInstanceConfig = GetConfiguration(assembly, out var info, ref conf);

                    // 2. Check if we have configuration, if not prompt to select dimensioning configuration at least
                    if (conf == null)
                    {

                        // With no configuration the progress bar is hidden while Core.ChangeTo
                        // runs and shown again afterwards.
                        ProgressBar.Progress.Hide(false);
                        GalvoLio.Revit.SmartAssemblies.Core.Core.ChangeTo(new List<AssemblyInstance> { assembly }, documentParameterProvider);

                        ProgressBar.Progress.Show(false, false);
                        // Null tells the caller this assembly was not updated here, so no view or
                        // dimension work happens for it.
                        return null;
                    }

                    // Membership is synced before views are collected so that view, mass and
                    // dimension steps see current members. The T4R flag read inside still holds
                    // whatever value the previous update left, which is why the call repeats after
                    // the flag is set below.
                    UpdateMembers(assembly, conf.AssemblyViewsConfig.IncludeOpeningsToAssembly, conf.AssemblyViewsConfig.IncludeInAssembly);
                    // 3. Gte info about current views from model
                    List<View> allViews = CollectorUtils.GetAllAssemblyViews(assembly);

                    // 4. Switch away from assembly views before updating
                    BeforeUpdate(assembly.Document, allViews, transaction);

                    // Tags the error log with the configuration name before CheckConfig, so
                    // anything logged from here on is attributed to this configuration.
                    AssemblyErrorLoger.InitCurrentSDCName(conf.ConfigurationName);

                    // 5. Get dimensioning configuration asigned to views, and check for dimesnioning configuration changes
                    var dimensionConfigs = updateByInstanceConfig?.IsInstanceConfiguration == true && updateByInstanceConfig?.SmartDimensionsConfigurations?.Any() == true ?
                                                                                updateByInstanceConfig.SmartDimensionsConfigurations : SmartAssembliesCache.GetAllDimensioningConfigsFullV2(assembly.Document);

                    var wasCreatedFromPersisted = recreateDimensions != null; // predefined configs provided throw settings for parameter updates
                    // Kept so that a configuration swapped by CheckConfig, after the user edits
                    // it, can be detected by a name change.
                    var wasOldName = conf.ConfigurationName;
                    var somethingChanged = false;

                    // CheckConfig returns false only when the user cancels the prompt about
                    // missing dimensioning rules, and the update then stops before any view is
                    // touched.
                    if (!wasCreatedFromPersisted && !CheckConfig(ref conf, assembly, dimensionConfigs, ref somethingChanged))
                    {
                        return null;
                    }

                    // Update view diemnsioning configurations in views
                    if (wasOldName != conf.ConfigurationName)
                    {
                        ConfigurationChanged(assembly, ref allViews);
                    }

                    try
                    {
                        // Sets the global T4R flag from the configuration name. UpdateMembers and
                        // UpdateAssemblyInner both read it.
                        GLOBAL_DIMENSION_SETTINGS.SetCurrentConfigurationT4R(conf?.ConfigurationName);

                        if (GLOBAL_DIMENSION_SETTINGS.CurrentConfigIsT4R)
                        {
                            // Member selection depends on the T4R flag, so T4R configurations get
                            // a second membership pass now that the flag matches this
                            // configuration. Failures of this block are ignored.
                            UpdateMembers(assembly, conf.AssemblyViewsConfig.IncludeOpeningsToAssembly, conf.AssemblyViewsConfig.IncludeInAssembly);
                        }
                    }
                    catch { }

                    // 6. Pass to coreUpdate method
                    UpdateAssemblyInner(assembly, recreateDimensions, ref allViews, ref info, conf, transaction, documentParameterProvider, elementMassParameterName, assemblyMassParameterName, dimensionConfigs, updateByDc,
                        updateSettingsByConfiguration?.Get(conf.ConfigurationName));

                    // When the assembly was not driven by an instance configuration and the
                    // configuration asks to persist itself, a snapshot built from conf and the
                    // dimensioning configs is stored as the assembly's original configuration.
                    if ((updateByInstanceConfig == null || !updateByInstanceConfig.IsInstanceConfiguration) && conf.AssemblyViewsConfig.PersistConfigurationAssemblyWasCreatedWith)
                    {
                        AssemblyInfo.PersistAsOriginal(assembly, new AssemblyViewInstanceConfigFactory()
                                                    .Create(conf, dimensionConfigs));
                    }
                    else
                    {
                        // A persisted record that is not an instance configuration is deleted when
                        // the configuration no longer asks to be persisted.
                        if (updateByInstanceConfig != null && !updateByInstanceConfig.IsInstanceConfiguration && !conf.AssemblyViewsConfig.PersistConfigurationAssemblyWasCreatedWith)
                        {
                            AssemblyInfo.DeleteField(assembly, AssemblyPersistence.ConfigurationFieldName);
                        }

                        // Every case not handled by the first branch writes the SDC parameter with
                        // an "Instance_" prefix, including instance-configured assemblies and a
                        // null instance record; a configuration named "A" is written as
                        // "Instance_A".
                        assembly.SetParameterValue(GLOBAL_SETTINGS.SDC, "Instance_" + conf.ConfigurationName);
                    }
                }
            }
            catch { }

            return conf;
        }

        /// <summary>
        /// Resolves the configuration for the assembly. An instance configuration stored on the
        /// assembly wins; otherwise the configuration name in the persisted AssemblyInfo is looked
        /// up in the document's repository. info is always assigned, and it may be null. conf is
        /// left untouched when the persisted name is blank, and it becomes whatever the repository
        /// lookup returns, possibly null, when a name exists. The return value is the instance
        /// configuration, or null when none is stored.
        /// </summary>
        public static AssemblyViewInstanceConfig GetConfiguration(AssemblyInstance assembly, out AssemblyInfo info, ref DefaultWorkShopmanager conf)
        {
            var assemblyInstanceConfig = AssemblyInfo.GetInstanceConfiguration(assembly);
            info = AssemblyInfo.Get(assembly);
            if (assemblyInstanceConfig == null)
            {
                if(string.IsNullOrWhiteSpace(info?.ConfigurationName))
                {
                    return assemblyInstanceConfig;
                }
                conf = AssemblyViewConfigRepository.GetConfigByName(assembly.Document, info.ConfigurationName);
            }
            else
            {
                conf = assemblyInstanceConfig.Configuration;
            }

            return assemblyInstanceConfig;
        }

        /// <summary>
        /// Moves the active view to a 3D view when every open UI view is one of the assembly's
        /// views. The transaction is committed first because Revit refuses to change the active
        /// view while a transaction is open, and it is restarted afterwards. If no UI view is open,
        /// All is true and the switch still happens; if allViews is empty while views are open,
        /// nothing happens.
        /// </summary>
        public static void BeforeUpdate(Document doc, List<View> allViews, Transaction tr)
        {
            try
            {
                var uidocument = new UIDocument(doc);
                var openViews = uidocument.GetOpenUIViews();

                if (openViews.All(x => allViews.Any(y => x.ViewId == y.Id)))
                {
                    var viewD = CollectorUtils.GetView3D(doc);
                    if (viewD != null)
                    {
                        try
                        {
                            // A commit failure is ignored and the code still tries to switch
                            // views.
                            tr.Commit();
                        }
                        catch { }

                        try
                        {
                            uidocument.ActiveView = viewD;
                        }
                        catch { }
                        finally
                        {
                            // The finally block makes sure the transaction is restarted, with its
                            // preprocessor set, even when activating the 3D view throws, so later
                            // steps again have an open transaction.
                            try
                            {
                                AssemblyCreator.SetAssemblyTransactionPreprocessor(ref tr);
                                tr.Start();
                            }
                            catch { }
                        }
                    }
                }
            }
            catch { }
        }
        /// <summary>
        /// Syncs assembly membership. It collects the main elements, using each element's host
        /// element as the selector, along with a list of members that are excluded. It then asks
        /// for new members under the current T4R flag, opening inclusion and include-in-assembly
        /// mode, and passes the main-element list by ref so the call may change it. It adds what
        /// was returned and removes excluded members. Any exception stops the sync where it
        /// happened.
        /// </summary>
        public static void UpdateMembers(AssemblyInstance assembly, bool includeOpeningsToAssembly, FramingExtensions4D.Classes.WorkShop.ViewManagement.IncludeInAssembly.IncludeInAssemblyType includeInAssembly)
        {
            try
            {
                var mainElementsOfAssembly = AssemblyUtils.GetMainElementsOfAssembly(assembly, out var membersExludedFromAssembly, true, x => x.GetHostElement());
                List<Element> toAdd = SmartAssembliesAssemblyManager.GetSmartAssembliesNewMembers(assembly, GLOBAL_DIMENSION_SETTINGS.CurrentConfigIsT4R, includeOpeningsToAssembly, includeInAssembly, ref mainElementsOfAssembly);
               
                // An empty or null result skips AddMembers entirely.
                if (toAdd != null && toAdd.Count > 0)
                {
                    AssemblyUtils.AddMembers(ref assembly, toAdd);
                }

                // Only excluded members whose exclude-from-assembly parameter is true, on the
                // instance or its type, are removed; excluded members without that flag stay in
                // the assembly.
                AssemblyUtils.RemoveMembers(ref assembly, membersExludedFromAssembly.Where(x => x.GetParameterValueAsBooleanNotNullableInstanceOrType(GLOBAL_PARAMETERS.EXCLUDE_FROM_ASSEMBLY_IF_PARAMETER_TRUE)).Select(x => x.Id).ToList());
            }
            catch
            {
             
            }
        }

        /// <summary>
        /// Renames the assembly type to the main element's Mark. This happens only when the Mark is
        /// non-blank, differs from the current type name, and the type has no second instance,
        /// because renaming the type would rename it for every instance. For example, Mark "B12" on
        /// the sole instance of type "Assembly 1" renames the type to "B12". Failures are ignored.
        /// </summary>
        private static void UpdateAssemblyName(AssemblyInstance assemblyInstance, Element mainElement, Transaction tr)
        {
            try
            {
                // Pending changes are committed and the transaction restarted before the rename.
                TransactionUtilities.CommitAndStartAgain(tr);

                var assemblyNameParameter = mainElement.GetParameterValueString(BuiltInParameter.ALL_MODEL_MARK);
                if (!string.IsNullOrWhiteSpace(assemblyNameParameter))
                {
                    if(assemblyInstance.AssemblyTypeName != assemblyNameParameter)
                    {
                        if (!AssemblyUtils.HasMoreThanOneAssemblyInstance(assemblyInstance))
                        {
                            assemblyInstance.AssemblyTypeName = assemblyNameParameter;
                        }
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// Performs the actual update, in this order: rename, disabled check, active-view switch,
        /// view templates, orientation, view deletion and setup, missing views, mass and gravity
        /// point, persisted info, dimensions, then viewer, sheet, schedule and take-off layout.
        /// allViews and info are passed by ref so the caller sees views that were deleted or
        /// created and the new persisted record. A partial update is signalled by non-null
        /// updateSettings, and recreateDimensions replaces dimension creation when given. An
        /// exception anywhere ends the method without the final success log.
        /// </summary>
        public static void UpdateAssemblyInner(AssemblyInstance assembly, Action<AssemblyViewConfig, List<Element>, List<View>, Transform> recreateDimensions, ref List<View> allViews, ref AssemblyInfo info
            , DefaultWorkShopmanager conf, Transaction tr, FramingDimensioning.DataAccess.Repositories.ISmartDimensionsAvailableParameterFilters documentParameterProvider, string elementMassParameterName = "Element Mass"
            , string assemblyMassParameterName = "Assembly Mass", List<FramingDimensioning.BusinessLogic.Model.Rule.MeasureConfiguration> dimensionConfigs = null, bool updateByDc = false,
            AssemblyPartialUpdateSettings updateSettings = null)
        {
            try
            {
                var members = new List<Element>();
                // members receives the assembly's other elements as an out list and is reused by
                // mass calculation and dimensioning.
                var mainAssemblyElement = AssemblyUtils.GetMainElementOfAssembly(assembly, out members); // Get the element which is the reason of assembly creation
                UpdateAssemblyName(assembly, mainAssemblyElement, tr);

                GLOBAL_DIMENSION_SETTINGS.SetCurrentConfigurationT4R(conf?.ConfigurationName);

                // When assembly creation is disabled for these members the method returns before
                // any view, parameter or dimension is changed.
                var asemblyStatus = AssemblyCreator.IsAssemblyCreationionDisabled(members);
                if (asemblyStatus)
                {
                    return;
                }

                // Repeated here so that the active view is moved off assembly views even when this
                // public method is called directly rather than through Update.
                BeforeUpdate(assembly.Document, allViews, tr);

                AssemblyErrorLoger.InitCurrent(assembly);

                if (conf != null)
                {
                    ProgressBar.Progress.SetTitle($"{Localization.GetString("cUpdateAssemblies")}. SDC: {conf.ConfigurationName}");
                    AssemblyErrorLoger.InitCurrentSDCName(conf.ConfigurationName);
                }

                // View templates from the configuration are resolved against this document before
                // any view is set up or created.
                conf.AssemblyViewsConfig.SetAllViewTemplates(assembly.Document);

                AssemblyViewConfig assemblyConfig = conf.AssemblyViewsConfig;
                // 0. Udpate assembly orientation
                // Get assembly main member index.Depending on that element we create assemblies in specific directions

                var gizmoCustomUpdated = SetAssemblyTransformCheckGizmoChanges(assembly, mainAssemblyElement, conf, out var gizmoIsAutoSetByProgram);

                // After an orientation change, every view whose configuration allows updating, or
                // that has no configuration item, is deleted; views with UpdateView false are kept
                // as the user left them. The loop runs backwards so that RemoveAt does not shift
                // entries not yet visited.
                if (gizmoCustomUpdated)
                {
                    try
                    {
                        for (int i = allViews.Count - 1; i >= 0; i--)
                        {
                            var view = allViews[i];
                            var viewSettings = assemblyConfig.GetViewParameters(view);
                            var updateViewEnabled = viewSettings == null || viewSettings.UpdateView == true;
                            if (updateViewEnabled)
                            {
                                DocumentUtils.DeleteElement(view);
                                allViews.RemoveAt(i);
                            }
                        }
                    }
                    catch { }
                }

                // 0.1 Delete views which has no config
                DeleteViewsWithAgaInfoWhichHasNoConfigInXml(ref allViews, assemblyConfig);

                // 1. Remove referenced dimensions
                GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.DeleteDimensionsAndTags(allViews, assembly.Document, assemblyConfig, updateSettings);

                // 2. Setup each view to config + If view has no longer dimension config dim rules, remove them
                GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.ApplyViewSettingsAndDeleteNotNeeded(assembly, ref allViews, assemblyConfig,
                    null);

                // When the program does not set the gizmo itself, each update-enabled view's crop
                // transform is compared with the one the current assembly orientation requires,
                // and mismatches are deleted.
                if (!gizmoIsAutoSetByProgram)
                {
                    UpdateAssemblyViewsToReflectGizmoChanged(assembly, ref allViews, assemblyConfig);
                }

                // 3. Create missing views
                GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.CreateMissingViews(assembly, ref allViews, assemblyConfig);

                var uidocument = new UIDocument(assembly.Document);
                // Captured after BeforeUpdate, so it may already be the 3D view switched to there;
                // it is used later to restore the view and to close assembly views.
                var activeViewBeforeUpdate = uidocument.ActiveView;
                //5. Create new dimensions
                var allViewsToDimension = allViews;

                // If updateSettings != null, that means, that we are doing partial update and assembly dimensions are NOT neded to be recreated
                if (updateSettings == null)
                {
                    // A full update dimensions only views whose configuration allows updating or
                    // that have no configuration item.
                    allViewsToDimension = allViews.FindAll(x => IsViewUpdateEnabled(assemblyConfig, x));
                }

                // One timestamp serves as the persist id both for the shared parameter values and
                // for the AssemblyInfo written below, which ties the two records together.
                var tmpConfigurationPersistId = DateTime.Now;

                try
                {
                    AssemblyInfo.SetSharedParameterValues(new List<Element> { assembly, mainAssemblyElement }, conf, tmpConfigurationPersistId);

                    var viewOfView = new List<View>();

                    try
                    {
                        // Views for gravity-point handling exclude sheet views and views whose
                        // updates are disabled; on failure the list stays empty rather than
                        // aborting the mass step.
                        viewOfView = allViews.FindAll(x => AssemblyViewConfigItem.GetViewType(x) != FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model.RevitAssemblyViewType.AssemblyDrawingSheetView);
                        viewOfView.RemoveAll(x => !IsViewUpdateEnabled(assemblyConfig, x));
                    }
                    catch { }

                    var uiApp = GalvoLio.Revit.SmartAssemblies.Core.CoreStatic.UiAppStatic;


                    // GRAVITY SETTINGS
                    var noSolidRebarMass = new NoSolidRebarMass(assembly, conf);

                    noSolidRebarMass.PreGravityMassCalculation(members);

                    // Filled by the mass calculation with elements whose gravity parameters
                    // failed; it is logged below only when it holds at least one item.
                    Tuple<AssemblyInstance, List<Tuple<ElementId, Element, GravityPointManager.GravityPointMissinCommponent, GravityPointManager.GravityPointErroLogItemTextData>>> tuple = null;

                    // The mass and gravity point are calculated for real (onlyCalculate false),
                    // with the gravity point limited to Z level and zero X/Y point updates.
                    // Elements are filtered by SmartAssemblyUtils, the component library is chosen
                    // by the document's display unit system, and members is passed by ref so the
                    // call may change the list.
                    var gmc = GravityPointManager.CalculateAssemblyMass(assembly, mainAssemblyElement, ref members,
                       uiApp, ref tuple, viewOfView, conf.AssemblyViewsConfig.InsertGravityPoint, LibraryUtilities.GetLibraryLocation(uiApp.ActiveUIDocument.Document.DisplayUnitSystem, GalvoLio.Utilities.AppDomainUtils.ConfigAppDomain.GetComponentLibaryPath()),
                       elementMassParameterName: elementMassParameterName, assemblyMassParameterName: assemblyMassParameterName, limitGpUpdateOnlyToGpZLvel: false, limitGpUpdateOnlyToGpZLvelAndZeroXYPOint: true,
                       onlyCalculate: false,
                       funcMaterialElementSelector: null, predicateElementAllowedForMassCalculation: SmartAssemblyUtils.IsElementAllowedForGravityPointCalculation,
                       noSolidRebarMass: noSolidRebarMass);

                    noSolidRebarMass.PostGravityMassCalculation();

                    // Set element and gravity coordinates
                    new GravityPointCoordinates(assembly, mainAssemblyElement).SetCoordinateParameters();

                    // Reveal
                    FramingAssemblyUtils.SetGravityPointVisibility(assembly, conf.AssemblyViewsConfig, allViewsToDimension);

                    if (tuple != null && tuple.Item2.Count > 0)
                    {
                        AssemblyErrorLoger.Log(ReportItemType.GpElementGraviryParameterCreationError, tuple);
                    }

                    AssemblyAreaAndGabaritManager.SetAreaAndGabarit(assembly);

                    // Members are read again from the assembly so dimensioning works on current
                    // membership; if any step above throws, this refresh is skipped with the rest
                    // of the block.
                    members = AssemblyUtils.GetMembers(assembly);
                }
                catch { }
                try
                {
                    // 6. Update persisted colleciton info
                    info = new AssemblyInfo(tmpConfigurationPersistId, conf.Date, conf.ConfigurationName, "-1");
                    info.Persist(assembly);
                }
                catch { }
                // Copy missing parameters -> material, code
                GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.CopyParametersFromTemplateViewsToCurrentViews(assembly, conf, true, updateByDc);


                // Without a callback the document is regenerated so that geometry reflects the
                // changes above, and dimensions and tags are then created by an
                // AssemblyDimensionManager bound to the shared transaction.
                if (recreateDimensions == null)
                {
                    DocumentRefreshUtils.RegenerateDocument(assembly.Document);

                    var assemblyDimensionManager = new AssemblyDimensionManager(documentParameterProvider)
                    {
                        _tr = tr
                    };

                    assemblyDimensionManager.CreateDimensionsAndTags(conf, members, mainAssemblyElement, allViewsToDimension, assembly, true, false, updateByDc, updateSettings);

                    // 5.1. As we do multipassembly update after we created new View, transaction closes.
                    try
                    {
                        // Detail views are handled here unless the configuration defers them to
                        // another command. The views manager receives the manager's
                        // CreateDimensionsAndTags as a delegate, so detail views are dimensioned
                        // the same way.
                        if (assemblyDimensionManager != null && !conf.AssemblyViewsConfig.CreateDetailViewsLaterWithOtherCommand)
                        {
                            SmartAssembliesMultiAssemblyPlusFreeDetailViewsManager viewsManager2
                             =
                             new SmartAssembliesMultiAssemblyPlusFreeDetailViewsManager(new UIDocument(assembly.Document), assembly, conf
                             , new Action<DefaultWorkShopmanager, List<Element>, Element, List<View>, AssemblyInstance, bool, bool>(assemblyDimensionManager.CreateDimensionsAndTags)
                             );

                            viewsManager2.Update();
                        }
                    }
                    catch { }


                    try
                    {
                        // After dimensioning, the transaction is committed, assembly views opened
                        // during the update are closed relative to the view active before, and the
                        // transaction is restarted with its preprocessor so later steps can still
                        // modify the document.
                        if (tr != null)
                        {
                            tr.Commit();

                            AssemblyHellper.CloseOpenedAssemblyViews(assembly.Document, assembly, tr, activeViewBeforeUpdate);

                            AssemblyCreator.SetAssemblyTransactionPreprocessor(ref tr);
                            tr.Start();
                        }
                    }
                    catch { }
                }
                else
                {
                    // With a callback, dimensioning is delegated to it with the configuration,
                    // members, views to dimension and the assembly transform, and no commit
                    // happens here.
                    recreateDimensions(assemblyConfig, members, allViewsToDimension, assembly.GetTransform());
                }


                // Only views carrying persisted info take part in hiding viewer sections.
                var viewSections = allViewsToDimension.Where(x => x.GetPersisted() != null).ToList();
                // 6. Split viewers
                ViewSectionHidingUtils.HideViewsInViews(viewSections, assemblyConfig, null);

                // Create images in views
                new RebarImageService(assembly.Document, false).GenerateImages(members, assemblyConfig);

                // Activate base view, if changed from us
                try
                {
                    // Restores the view that was active when the update began, committing first
                    // because the active view cannot change inside an open transaction; the
                    // transaction is restarted afterwards. On a null transaction the call throws
                    // and the whole block is skipped.
                    if (activeViewBeforeUpdate != null && uidocument.ActiveView.Id != activeViewBeforeUpdate.Id)
                    {
                        tr.Commit();
                        uidocument.ActiveView = activeViewBeforeUpdate;
                        uidocument.RefreshActiveView();
                        AssemblyCreator.SetAssemblyTransactionPreprocessor(ref tr);
                        tr.Start();
                    }
                }
                catch { }
                // Shrink viewers
                if (assemblyConfig.ShrinkViewers)
                {
                    // Layout steps run after dimensions exist, because viewers shrink to midway
                    // between the assembly and the first dimension.
                    new ShirnkViewers(assembly).ShrinkExtendViewersToMiddleBetweenAssemblieAndFirstDimension(assembly.Document, allViews, assemblyConfig); // ok
                }

                // Crop extension runs for every update, while shrinking and moving viewers depend
                // on their configuration flags.
                ShirnkExtendViewers.ExtendCropViews(assembly.Document, allViews, assemblyConfig); // ok

                if (assemblyConfig.MoveSectionsBetweenAssemblieAndFirstDiemnsionInFrontView)
                {
                    // The six bounding planes of the assembly locate each viewer midway between
                    // the element and its first dimension in the front view.
                    var sixBoundingPlanesOfAssemblie = SixBoundingPlanes.GetBoundingPlanesOfAssemblie(assembly);
                    new MoveViewersToMidleBwteenElementAndFirstDimension(assembly.Document, sixBoundingPlanesOfAssemblie, assemblyConfig).Move(allViews);
                }

                if (assemblyConfig.PlaceSpotDimensionsInFrontView)
                {
                    new SpotElevationManager(allViews, mainAssemblyElement).Place();
                }

                // Create new sheet if needed and place views on new sheet
                GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.ApplySheetTemplateSmartAssemblies(assembly, allViews, conf, conf.AssemblyViewsConfig.GetLegendViewsTemplates, true, updateByDc, updateSettings);
                // Template schedule view and assign to first creatable schedule view
                GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.ApplyScheduleTemplate(assembly, allViewsToDimension, assemblyConfig);
                // Template take off view and assign to first creatable schedule view
                GalvoLio.Revit.FramingExtensions4D.Classes.Assembly.CreateUpdate.UpdateAssembly.ApplyTakeOffTemplate(assembly, allViewsToDimension, assemblyConfig);


                // Reached only when no exception escaped the steps above, so a missing success
                // entry in the log marks an aborted update.
                AssemblyErrorLoger.Log(ReportItemType.AssemblyFinishedOk);
            }
            catch { }
        }

        // Update assembly gizmode, depending on conigruation, check, is it blocked from changes.
        // Retun: Do we modified gizmo
        private static bool SetAssemblyTransformCheckGizmoChanges(AssemblyInstance assembly, Element mainAssemblyElement, DefaultWorkShopmanager conf, out bool gizmoIsAutoSetByProgram)
        {
            var gizmoWasUpdated = false;
            gizmoIsAutoSetByProgram = false;
            try
            {
                gizmoIsAutoSetByProgram = GLOBAL_DIMENSION_SETTINGS.UseFrontViewFliping(mainAssemblyElement) && conf.AssemblyViewsConfig.FlipFrontView; // For wall and floor, as assembly flip depends on FlipFrontView so we must presist is as is
                var forward = VectorUtils.CalculateFacingOrientation(mainAssemblyElement);
                var argumentEnableOrientation = true;
                if (mainAssemblyElement is Wall)
                {
                    if (conf.AssemblyViewsConfig.ReverseFrontBackViews)
                    {
                        gizmoWasUpdated = AssemblyTransformUtils.SetAssemblyTransformSmartAssemblies(assembly, forward, mainAssemblyElement, x => x.IsAssemblyMainElementSlopedStructuralFraming(), enableFlip: true, argumentEnableOrientation, lockRotationAroundX: false, aggreedToModifyGizmoMovedDirectly: false);
                    }
                    else if (!conf.AssemblyViewsConfig.LeaveAssemblyOriginAsItIs)
                    {
                        gizmoWasUpdated = AssemblyTransformUtils.SetAssemblyTransformSmartAssemblies(assembly, forward, mainAssemblyElement, x => x.IsAssemblyMainElementSlopedStructuralFraming(), enableFlip: false, argumentEnableOrientation, lockRotationAroundX: true, aggreedToModifyGizmoMovedDirectly: false);
                    }
                }
                else if (!conf.AssemblyViewsConfig.LeaveAssemblyOriginAsItIs)
                {
                    gizmoWasUpdated = AssemblyTransformUtils.SetAssemblyTransformSmartAssemblies(assembly, forward, mainAssemblyElement, x => x.IsAssemblyMainElementSlopedStructuralFraming(), gizmoIsAutoSetByProgram, argumentEnableOrientation, lockRotationAroundX: false, aggreedToModifyGizmoMovedDirectly: false);
                }
            }
            catch { }

            return gizmoWasUpdated;
        }

        /// <summary>
        /// Deletes update-enabled views whose crop transform no longer matches the assembly
        /// orientation. For each view group, the expected transform comes from the assembly
        /// transform, is composed with the view's manual rotation when one is configured, and is
        /// compared with the crop box transform. Mismatches are removed from allViews right away
        /// and deleted from the document only after every group has been checked. Views with
        /// updates disabled are never compared and so always survive.
        /// </summary>
        private static void UpdateAssemblyViewsToReflectGizmoChanged(AssemblyInstance assembly, ref List<View> allViews, AssemblyViewConfig assemblyConfig)
        {
            try
            {
                ViewSectionRotater viewSectionRotater = new ViewSectionRotater();
                var viewsToDelete = new List<View>();
                if (assembly != null && allViews != null && allViews.Count > 0)
                {
                    // 1. Get assembly transform
                    var assemblyTransform = assembly.GetTransform();
                    AssemblyInstanceViews viewsOfAssembly = new AssemblyInstanceViews(allViews);
                    // 2- Check if Crop transofrmt mathads the transform applied earlier, delete views, that doesn't match

                    // Front view
                    foreach (ViewSection view in viewsOfAssembly.ElevationFront)
                    {
                        // The rotation type comes from the same lookup that decides whether the
                        // view may be updated.
                        var isEnabledForEditByUser = IsViewUpdateEnabled(assemblyConfig, view, out var roatationType);
                        if (isEnabledForEditByUser)
                        {
                            // Create FrontView Transfom
                            var transformToCheck = assemblyTransform.FromGizmoToFrontView();

                            // Apply manual rotation
                            if (roatationType.IsSomeKindOfRotation())
                            {
                                // A manual rotation is applied on top of the orientation-derived
                                // transform, so a rotated view that still matches is kept.
                                transformToCheck = transformToCheck.TransformTransform(viewSectionRotater.GeSectionViewRotateTransform(view, roatationType));
                            }

                            if (!transformToCheck.IsTwoTransformsEqual(view.CropBox.Transform))
                            {
                                viewsToDelete.Add(view);
                                allViews.Remove(view);
                            }
                        }
                    }
                    // Back view
                    foreach (ViewSection view in viewsOfAssembly.ElevationBack)
                    {
                        var isEnabledForEditByUser = IsViewUpdateEnabled(assemblyConfig, view, out var roatationType);
                        if (isEnabledForEditByUser)
                        {
                            // Back views are compared against the back-view transform derived from
                            // the gizmo.
                            var transformToCheck = assemblyTransform.FromGizmoToBackView();

                            if (roatationType.IsSomeKindOfRotation())
                            {
                                transformToCheck = transformToCheck.TransformTransform(viewSectionRotater.GeSectionViewRotateTransform(view, roatationType));
                            }

                            if (!transformToCheck.IsTwoTransformsEqual(view.CropBox.Transform))
                            {
                                viewsToDelete.Add(view);
                                allViews.Remove(view);
                            }
                        }
                    }
                    // Top view
                    foreach (ViewSection view in viewsOfAssembly.ElevationTop)
                    {
                        var isEnabledForEditByUser = IsViewUpdateEnabled(assemblyConfig, view, out var roatationType);
                        if (isEnabledForEditByUser)
                        {
                            // Top views use the top-view transform; plan views below reuse it.
                            var transformToCheck = assemblyTransform.FromGizmoToTopView();

                            if (roatationType.IsSomeKindOfRotation())
                            {
                                transformToCheck = transformToCheck.TransformTransform(viewSectionRotater.GeSectionViewRotateTransform(view, roatationType));
                            }

                            if (!transformToCheck.IsTwoTransformsEqual(view.CropBox.Transform))
                            {
                                viewsToDelete.Add(view);
                                allViews.Remove(view);
                            }
                        }
                    }
                    // Bottom view
                    foreach (ViewSection view in viewsOfAssembly.ElevationBottom)
                    {
                        var isEnabledForEditByUser = IsViewUpdateEnabled(assemblyConfig, view, out var roatationType);
                        if (isEnabledForEditByUser)
                        {
                            // Bottom views use the bottom-view transform, which flipped plans also
                            // use.
                            var transformToCheck = assemblyTransform.FromGizmoToBottomView();

                            if (roatationType.IsSomeKindOfRotation())
                            {
                                transformToCheck = transformToCheck.TransformTransform(viewSectionRotater.GeSectionViewRotateTransform(view, roatationType));
                            }

                            if (!transformToCheck.IsTwoTransformsEqual(view.CropBox.Transform))
                            {
                                viewsToDelete.Add(view);
                                allViews.Remove(view);
                            }
                        }
                    }
                    // Left view
                    foreach (ViewSection view in viewsOfAssembly.ViewSectionLeft)
                    {
                        var isEnabledForEditByUser = IsViewUpdateEnabled(assemblyConfig, view, out var roatationType);
                        if (isEnabledForEditByUser)
                        {
                            // Left section views use the left-view transform.
                            var transformToCheck = assemblyTransform.FromGizmoToLeftView();

                            if (roatationType.IsSomeKindOfRotation())
                            {
                                transformToCheck = transformToCheck.TransformTransform(viewSectionRotater.GeSectionViewRotateTransform(view, roatationType));
                            }

                            if (!transformToCheck.IsTwoTransformsEqual(view.CropBox.Transform))
                            {
                                viewsToDelete.Add(view);
                                allViews.Remove(view);
                            }
                        }
                    }
                    // Right view
                    foreach (ViewSection view in viewsOfAssembly.ViewSectionRight)
                    {
                        var isEnabledForEditByUser = IsViewUpdateEnabled(assemblyConfig, view, out var roatationType);
                        if (isEnabledForEditByUser)
                        {
                            // Right section views use the right-view transform, which section B
                            // views also start from.
                            var tranformToCheck = assemblyTransform.FromGizmoToRightView();
                            if (roatationType.IsSomeKindOfRotation())
                            {
                                tranformToCheck = tranformToCheck.TransformTransform(viewSectionRotater.GeSectionViewRotateTransform(view, roatationType));
                            }

                            if (!tranformToCheck.IsTwoTransformsEqual(view.CropBox.Transform))
                            {
                                viewsToDelete.Add(view);
                                allViews.Remove(view);
                            }
                        }
                    }

                    // Plan view
                    foreach (ViewSection view in viewsOfAssembly.ElevationPlan)
                    {
                        var isEnabledForEditByUser = IsViewUpdateEnabled(assemblyConfig, view, out var roatationType);
                        if (isEnabledForEditByUser)
                        {
                            // Plan views are checked against the top-view transform, except
                            // flipped plans, which use the bottom-view transform.
                            var transformToCheck = assemblyTransform.FromGizmoToTopView();
                            if (AssemblyViewConfigItem.GetViewType(view) == FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model.RevitAssemblyViewType.ElevationPlanFlipped)
                            { // Only apply for plan flipped, as plan flipped has same updating direction as botom
                                transformToCheck = assemblyTransform.FromGizmoToBottomView();
                            }
                            
                            if (roatationType.IsSomeKindOfRotation())
                            {
                                transformToCheck = transformToCheck.TransformTransform(viewSectionRotater.GeSectionViewRotateTransform(view, roatationType));
                            }

                            if (!transformToCheck.IsTwoTransformsEqual(view.CropBox.Transform))
                            {
                                viewsToDelete.Add(view);
                                allViews.Remove(view);
                            }
                        }
                    }

                    // Section A view
                    foreach (ViewSection view in viewsOfAssembly.ViewSectionA)
                    {
                        var isEnabledForEditByUser = IsViewUpdateEnabled(assemblyConfig, view, out var roatationType);
                        if (isEnabledForEditByUser)
                        {
                            // Section A views are checked against the front-view transform, or the
                            // back-view transform for the A back view.
                            var transformToCheck = assemblyTransform.FromGizmoToFrontView();
                            if (AssemblyViewConfigItem.GetViewType(view) == FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model.RevitAssemblyViewType.SectionABackView)
                            { // Special case for A Back viw
                                transformToCheck = assemblyTransform.FromGizmoToBackView();
                            }

                            if (roatationType.IsSomeKindOfRotation())
                            {
                                transformToCheck = transformToCheck.TransformTransform(viewSectionRotater.GeSectionViewRotateTransform(view, roatationType));
                            }

                            if (!transformToCheck.IsTwoTransformsEqual(view.CropBox.Transform))
                            {
                                viewsToDelete.Add(view);
                                allViews.Remove(view);
                            }
                        }
                    }
                    // Section B view
                    foreach (ViewSection view in viewsOfAssembly.ViewSectionB)
                    {
                        var isEnabledForEditByUser = IsViewUpdateEnabled(assemblyConfig, view, out var roatationType);
                        if (isEnabledForEditByUser)
                        {
                            // Section B views are checked against the right-view transform, or the
                            // right-flipped transform for the B back view, whose content is
                            // mirrored left to right.
                            var tranformToCheck = assemblyTransform.FromGizmoToRightView();

                            if (AssemblyViewConfigItem.GetViewType(view) == FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model.RevitAssemblyViewType.SectionBBackView)
                            { // Special case for B BAck viw
                                tranformToCheck = assemblyTransform.FromGizmoToRightFlippedView(); // For back side, as objects are showed fliped left right side
                            }

                            if (roatationType.IsSomeKindOfRotation())
                            {
                                tranformToCheck = tranformToCheck.TransformTransform(viewSectionRotater.GeSectionViewRotateTransform(view, roatationType));
                            }

                            if (!tranformToCheck.IsTwoTransformsEqual(view.CropBox.Transform))
                            {
                                viewsToDelete.Add(view);
                                allViews.Remove(view);
                            }
                        }
                    }
                    try
                    {
                        // Any deletion failure is ignored; the views are already out of allViews,
                        // so later steps treat them as missing either way.
                        viewsToDelete.ForEach(x => DocumentUtils.DeleteElement(x));
                    }
                    catch { }
                }
            }
            catch { }
        }

        public static bool UPDATE_by_SavedConfig = true;

        /// <summary>
        /// Convenience overload that discards the rotation type.
        /// </summary>
        private static bool IsViewUpdateEnabled(AssemblyViewConfig assemblyConfig, View v)
        {
            return IsViewUpdateEnabled(assemblyConfig, v, out var roatationType);
        }

        /// <summary>
        /// Returns the view's UpdateView setting and outputs its rotation type. It defaults to
        /// true, with the default rotation, when the configuration or view is null, the view has no
        /// configuration item, or the lookup throws, so views that cannot be resolved count as
        /// updatable.
        /// </summary>
        private static bool IsViewUpdateEnabled(AssemblyViewConfig assemblyConfig, View v, out ViewSectionRotation roatationType)
        {
            roatationType = default;
            try
            {
                if (assemblyConfig != null && v != null)
                {
                    var item = assemblyConfig.GetViewParameters(v);
                    if (item != null)
                    {
                        roatationType = AssemblyViewRotater.PickRotationType(item, assemblyConfig);
                        return item.UpdateView;
                    }
                }
            }
            catch { }

            return true;
        }

        /// <summary>
        /// Deletes views that carry persisted info but have no item in the configuration; views
        /// without persisted info are never touched. The backward loop keeps RemoveAt indices valid
        /// for entries not yet visited.
        /// </summary>
        public static void DeleteViewsWithAgaInfoWhichHasNoConfigInXml(ref List<View> allViews, AssemblyViewConfig assemblyConfig)
        {
            try
            {
                if (allViews != null && assemblyConfig != null)
                {
                    for (int i = allViews.Count - 1; i >= 0; i--)
                    {
                        var view = allViews[i];
                        if (view != null)
                        {
                            var persistedInfoOnView = view.GetPersisted();
                            if (persistedInfoOnView != null)
                            {
                                var config = assemblyConfig.GetViewParameters(view);

                                if (config == null)
                                {
                                    DocumentUtils.DeleteElement(view);
                                    allViews.RemoveAt(i);
                                }
                            }
                        }
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// Deletes every assembly view except Level views, regenerates the document so the
        /// deletions take effect, then replaces allViews with a fresh collection of the assembly's
        /// views. If deletion throws, the old list is left as it was.
        /// </summary>
        public static void ConfigurationChanged(AssemblyInstance assembly, ref List<View> allViews)
        {
            try
            {
                // 1. Delete all views but level - delete both, Revit and SW allViews
                DocumentUtils.DeleteElements(allViews.FindAll(x => AssemblyViewConfigItem.GetViewType(x) != FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model.RevitAssemblyViewType.Level).Cast<Element>().ToList(), assembly.Document);

                // 2. Regenerate Document
                DocumentRefreshUtils.RegenerateDocument(assembly.Document);

                // 3. Get all views from a document covered with assembly
                allViews = CollectorUtils.GetAllAssemblyViews(assembly);
            }

            catch { }
        }

        /// <summary>
        /// Checks that every view item that creates a view or free view, and names a dimensioning
        /// config GUID other than null or "-1", finds a config whose ID string equals that GUID;
        /// for example, an item naming GUID "abc" with no such ID in the list counts as missing. If
        /// anything is missing, the user may edit the workshop configuration; after the dialog
        /// returns OK the default configuration is reloaded into conf and checked again
        /// recursively. Cancel returns false. Closing the edit dialog without OK, or any exception,
        /// returns true and keeps the current conf.
        /// </summary>
        public static bool CheckConfig(ref DefaultWorkShopmanager conf, AssemblyInstance assembly, List<FramingDimensioning.BusinessLogic.Model.Rule.MeasureConfiguration> dimesniningConfigs, ref bool somethingChanged)
        {
            try // Check if dimesnion configs match
            {
                var viewsWithDimRules = conf.AssemblyViewsConfig.AssemblyViewConfigItems.FindAll(x => x.IsCreateViewOrCreateFreeView() &&
                                                                                                          x.SmartDimensionsConfiguration?.Configuration?.GUID != null &&
                                                                                                          x.SmartDimensionsConfiguration?.Configuration?.GUID != "-1"
                                                                                                          );
                var configsWithDeletedDiemnsioningConfig = new List<AssemblyViewConfigItem>();
                foreach (var item in viewsWithDimRules)
                {
                    var foundDimensioningConfig = dimesniningConfigs.Find(x => x.ID.ToString() == item.SmartDimensionsConfiguration?.Configuration?.GUID);
                    if (foundDimensioningConfig == null)
                    {
                        configsWithDeletedDiemnsioningConfig.Add(item);
                    }
                }
                if (configsWithDeletedDiemnsioningConfig.Count > 0)
                {
                    somethingChanged = true;
                    if (PromptToSelectAnswerToCancelOrGoToEditDimenisoningConfig(configsWithDeletedDiemnsioningConfig))
                    {
                        // The default configuration info is given the current configuration name
                        // and persisted before the edit form opens, so the form opens on this
                        // configuration.
                        var workshopConfigurationXml = GLOBAL_PARAMETERS.GetWorkshopDrawingConfigurationPath();
                        var config = DefaultConfigurationNameProvider.GetDefaultConfigInfo(workshopConfigurationXml);
                        config.ConfigurationName = conf.ConfigurationName;
                        config.Persist();

                        var window = GalvoLio.Revit.SmartAssemblies.Core.Core.InitWorkshopDrawingForm("", sdcEditOnly: true);

                        // The progress bar is hidden while the modal dialog is open and shown
                        // again afterwards.
                        ProgressBar.Progress.Hide(false);
                        var wasOk = window.ShowDialog();
                        ProgressBar.Progress.Show(false, false);

                        if (wasOk == true)
                        {
                            // Provide new config
                            conf = GetDefaultConfig(assembly.Document);
                            return CheckConfig(ref conf, assembly, dimesniningConfigs, ref somethingChanged);
                        }
                    }
                    else
                    {
                        return false;
                    }
                }
            }
            catch { }

            return true;
        }

        /// <summary>
        /// Asks whether to pick a new configuration or cancel, after a configuration could not be
        /// found. It returns false for Cancel or a blank answer, such as a closed box, and true for
        /// PickNew or any other answer. The progress bar is hidden during the prompt and shown
        /// again only when reshowProgress is true.
        /// </summary>
        public static bool PromptToSelectAnswerToCancelOrPickNewConfig(string assemblyName, string configurationName, BitmapImage formIcon, bool reshowProgress = true)
        {
            var options = new List<MessageBoxExButton>()
            {
                new MessageBoxExButton("PickNew", $"_Pick new configuration for assembly"),
                new MessageBoxExButton("Cancel", $"_Cancel"),
            };

            ProgressBar.Progress.Hide(false);

            // Add function that updates a config to a selected new config
            var messageQuestion = string.Format(Localization.GetString("messageCantFindConfiguration"), configurationName);
            messageQuestion += "\n\n";
            messageQuestion += "Pick new configuration for assembly, or cancel update.";

            var result = MessageBoxEx.Show(messageQuestion, $"{Localization.GetString("cUpdateAssemblies")}", options,
                                icon: MessageBoxExIcons.Question);

            if(string.IsNullOrWhiteSpace(result))
            {
                result = "Cancel";
            }

            if (reshowProgress)
            {
                ProgressBar.Progress.Show(false, false);
            }

            switch (result)
            {
                case "PickNew":
                    return true;
                case "Cancel":
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Lists the view names whose dimensioning rules are missing, one per line, and asks
        /// whether to edit the workshop configuration. It returns false for Cancel or a blank
        /// answer and true for any other answer. Unlike the previous prompt, it always shows the
        /// progress bar again.
        /// </summary>
        public static bool PromptToSelectAnswerToCancelOrGoToEditDimenisoningConfig(List<AssemblyViewConfigItem> configsWithDeletedDiemnsioningConfig)
        {
            var options = new List<MessageBoxExButton>()
            {
                new MessageBoxExButton("PickNew", $"_Edit workshop configuration"),
                new MessageBoxExButton("Cancel", $"_Cancel"),
            };

            var viewList = "";
            configsWithDeletedDiemnsioningConfig.ForEach(x =>
            {
                viewList = viewList + "\n" + x.ViewName;
            });

            ProgressBar.Progress.Hide(false);

            var messageQuestion = "";
            messageQuestion += $"Some assembly views has assigned dimesnioning rules, which no longer exists.";
            messageQuestion += $"\nCan't find dimensioning rules for views:";
            messageQuestion += $"\n" + viewList;


            var result = MessageBoxEx.Show(messageQuestion, $"{Localization.GetString("cUpdateAssemblies")}", options,
                                icon: MessageBoxExIcons.Question);

            if (string.IsNullOrWhiteSpace(result))
            {
                result = "Cancel";
            }

            ProgressBar.Progress.Show(false, false);

            switch (result)
            {
                case "PickNew":
                    return true;
                case "Cancel":
                    return false;
                default:
                    return true;
            }
        }
    }
}
