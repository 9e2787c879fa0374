/*
 * Runs one Revit command, chosen by the Action string, inside a transaction group on the active
 * document. Start hands StartProtected to the licence validator. StartProtected sets up culture,
 * language and app-domain settings, opens a transaction group with one transaction inside it, and
 * switches on Action to a handler that returns a Result. It then commits and assimilates when the
 * result is Succeeded, and rolls back otherwise. UiApp and TransactionGroupName are static and
 * must be set before Start. Most handlers collect category and parameter data through
 * MarkingController and write values, or show configuration dialogs; one keeps a modeless window
 * in a static field.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Tallenex.Mui;
using Ac.Products;
using GalvoLio.CollectionExtensions;
using GalvoLio.Common.UI;
using GalvoLio.CommonControls.Notification;
using GalvoLio.CommonControls.Resources;
using GalvoLio.CommonControls.UI.DialogService;
using GalvoLio.CommonControls.UI.GetValueViews;
using GalvoLio.CommonControls.UI.RepositoriesUI.RepositoryPath.View;
using GalvoLio.Criticals.Generic.MessageHandling;
using GalvoLio.DataAnalytics.GoogleAnalytics;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.ElementUtils.ExtensibleStorageUtils;
using GalvoLio.ElementUtils.SelectionFilter;
using GalvoLio.LoggingUtility.ExceptionHandlingForms;
using GalvoLio.ProgressBar;
using GalvoLio.Revit.Extentions.Common.Controls.Modify2MenuCommands;
using GalvoLio.Revit.Extentions.Common.Controls.SortGrids;
using GalvoLio.Licensing;
using GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.Controllers;
using GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.ElementData;
using GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.HellperClasses;
using GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.MultiConfig;
using GalvoLio.Revit.Extentions.Common.Controls.SwingDirection;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartDetails.Controllers;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.BatchNumbering;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.BatchNumbering.Persistance;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Persistance.Schemas;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Providers;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Services;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.ViewModels;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Views;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.QrBarcode;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.UI.ViewModels;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.UI.Views;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;
using GalvoLio.Revit.MenuBuilder;
using GalvoLio.Revit.SortMark.Commands;
using GalvoLio.Revit.SortMark.Properties;
using GalvoLio.Survey.BusinessLogic;
using GalvoLio.Utilities;
using GalvoLio.Utilities.AppDomainUtils;
using GalvoLio.Utilities.Extensions;
using GalvoLio.Wpf.Preload;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.ExtensibleStorage;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;
using Prism.Events;
using GalvoLio.BimCore.Filtering.ElementFilters;
using GalvoLio.BimCore.Services.ElementFilterProviders;
using GalvoLio.BimCore.Services.ElementProviders;
using GalvoLio.Common.Excecutors.Implementations;
using GalvoLio.Licensing;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Persistance;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Providers;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Services;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Views;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.ViewModels;
using GalvoLio.ModalContentPresenter;
using GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.Controllers;
using GalvoLio.CommonControls.UI.GetValueViews;
using GalvoLio.Common.Model;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.BatchNumbering.Persistance;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.QrBarcode;
using GalvoLio.Wpf.Extensions.Base;

namespace GalvoLio.Revit.SortMark.Core
{
    /// <summary>
    /// The instance fields describe one command run: Action, Doc, Result and the transaction pair.
    /// UiApp, TransactionGroupName and _win are static, so every instance shares them, and so does
    /// the static configuration-location lookup.
    /// </summary>
    public class Core
    {
        /// <summary>
        /// When set, StartProtected invokes this callback once, clears it and then runs
        /// DownloadInstallTemplates. This path replaces the analytics setup, preloading and
        /// notification window of the normal path.
        /// </summary>
        public Action CalledFromCLT;

        /// <summary>
        /// Holds the one-by-one marking window while it is open. Because it is static, a second run
        /// of that command brings the existing window back instead of opening another. The window's
        /// Closed handler sets it back to null.
        /// </summary>
        private static System.Windows.Window _win;

        /// <summary>
        /// Names both the transaction group and its inner transaction. It is also the active
        /// function name and is passed to the grid sorter, swing-direction writer and selection
        /// dialogs, so it must be set before Start.
        /// </summary>
        public static string TransactionGroupName;

        /// <summary>
        /// Read by every handler and by the static GetActiveConfigurationsLocation. StartProtected
        /// registers that method as a delegate on QrBarcodeConfiguration, so UiApp must still be
        /// valid whenever the delegate is called.
        /// </summary>
        public static UIApplication UiApp;

        /// <summary>
        /// The key matched by the switch in StartProtected. An unmatched key leaves Result at
        /// Failed, so everything rolls back. A null or whitespace key also skips the analytics
        /// event.
        /// </summary>
        public string Action;

        public Document Doc;

        /// <summary>
        /// Reset to Failed at the start of each run. The value a handler stores here alone decides
        /// between commit/assimilate and rollback.
        /// </summary>
        public Result Result;

        /// <summary>
        /// Wraps everything a handler does. On success Assimilate merges its committed transactions
        /// into one undo step; on any other result RollBack undoes them, including the ones already
        /// committed.
        /// </summary>
        private TransactionGroup _transactionGroup;
        /// <summary>
        /// Opened inside the group before dispatch, so handlers that write directly to elements
        /// already have an open transaction. Only a transaction still in the Started state is
        /// committed or rolled back afterwards.
        /// </summary>
        private Transaction _transaction;

        /// <summary>
        /// Optional. When it is null, the one-by-one marking command builds its own executor from
        /// the UI application.
        /// </summary>
        public ActionExecutor ActionExecutor { get; set; }

        /// <summary>
        /// Optional. When set, it is handed the one-by-one marking window; otherwise a new helper
        /// is constructed for that window.
        /// </summary>
        public ModlessWindowDocumentChangingHelper ModlesChangingHelper { get; set; }

        /// <summary>
        /// Passes StartProtected and the sort-mark licence check to the licence validator, which
        /// decides whether StartProtected runs at all.
        /// </summary>
        public void Start()
        {
            LicencingValidation.StartIfValid(StartProtected, Licenses.CheckForSortMarkLicense);
        }

        /// <summary>
        /// Because the method is async void, a caller cannot await it. The commit/rollback steps
        /// after the switch run only once the awaited QR barcode handler has finished. Exceptions
        /// are handled inside, because none can reach a caller.
        /// </summary>
        public async void StartProtected()
        {
            try
            {
                Result = Autodesk.Revit.UI.Result.Failed;
                // Returning here leaves the method before any transaction is opened. It also skips
                // the Progress.Hide, survey and analytics calls at the end of the method.
                if (GlobalErrorHandler.HaveGlobalErrors())
                    return;

                // The culture is reset first and the English decimal number format is applied
                // afterwards, on top of the reset culture, with the UI language chosen in between.
                Tallenex.Mui.Utils.Culture.ResetCurrentCultureToOriginal();
                Tallenex.Mui.Localization.Language = ConfigAppDomain.GetDesiredLanguage();
                Tallenex.Mui.Utils.Culture.SetEnglishDecimalNumberFormat();
                ConfigAppDomain.InitAppDomain(Tallenex.Mui.Localization.Language, Resources.ApplicationData_ProductG25, Resources.ApplicationData_SubProductG25, cEHelp.GetHelpURL(), CurrentComponent.Component.DisplayName);
                ConfigAppDomain.SetComponentName(CurrentComponent.Component.Definition.Name);
                ConfigAppDomain.SetActiveFunction(TransactionGroupName);
                // Hands the static location lookup to the QR barcode configuration code so it can
                // find the configuration folder. The lookup reads UiApp's active document.
                QrBarcodeConfiguration.AcRevitSortMarkCoreCoreGetActiveConfigurationsLocation = GetActiveConfigurationsLocation;
                Tallenex.Mui.Localization.DebugMode = false;

                // A run started with the callback takes the CLT path: callback, then template
                // installation. Any other run initialises analytics, preloads the WPF resources
                // and lets the notification manager decide from the tool folder whether to show
                // its window.
                if (CalledFromCLT != null)
                {
                    CalledFromCLT.Invoke();
                    CalledFromCLT = null;
                    DownloadInstallTemplates();
                }
                else
                {
                    InitializeGA(UiApp);
                    Preloader.Load();
                    string toolFolder = ApplicationData.GetApplicationDataAndToolFolder();
                    var notificationManager = new NotificationWindowManager();
                    notificationManager.ShowWindowIfDayPassed(toolFolder);
                }

                // ActiveUIDocument is read with no null check. With no open document, the
                // exception is caught below, and the rollback attempt on the still-null group is
                // swallowed there.
                Doc = UiApp.ActiveUIDocument.Document;
                _transactionGroup = new TransactionGroup(Doc);

                // The group is started before the transaction, so the transaction belongs to the
                // group and the group's rollback or assimilation covers it.
                _transactionGroup.Start(TransactionGroupName);
                _transaction = new Transaction(Doc);
                _transaction.Start(TransactionGroupName);

                // Each case stores its handler's Result. Only the QR barcode case awaits; every
                // other handler runs synchronously on this call.
                switch (Action)
                {
                    case "cConfigurePaths":
                        Result = PathConfiguration();
                        break;
                    case "cSortGrids":
                        Result = SortGrids();
                        break;
                    case "cSortRooms":
                        Result = SortElements(BuiltInCategory.OST_Rooms);
                        break;
                    case "cSortSpaces":
                        Result = SortElements(BuiltInCategory.OST_MEPSpaces);
                        break;
                    case "cSortSheets":
                        Result = SortElements(BuiltInCategory.OST_Sheets);
                        break;
                    case "cSortElements":
                        Result = SortElements();
                        break;
                    case "cClearPreviousSortDataFromElements":
                        Result = ClearPreviousSortDataFromElements();
                        break;
                    case "cElementsBatchNumberingSetup":
                        Result = ConfigureElementBatchNumbering();
                        break;
                    // Handled inline: a false answer from the CLT configuration dialog breaks out
                    // with Result still Failed, so the transaction and the group are rolled back.
                    case "cElementsBatchNumberingSetupClt":
                        {
                            var batchNumberingConfig = new ElementBatchNumberingConfig(new DocumentContainer(UiApp));
                            var result = batchNumberingConfig.ShowConfigWoodFramingCLT();
                            if (!result)
                                break;

                            Result = Autodesk.Revit.UI.Result.Succeeded;
                            break;
                        }
                    case "cElementsBatchNumberingExecCltElements":
                        // The three CLT execution cases call the same method and differ only in
                        // the element/type/member enum value they pass.
                        Result = ConfigureElementBatchNumberingExecCltTypes(BatchNumberingDataContextForCLT.BatchNumeringCltTypes.Elements);
                        break;
                    case "cElementsBatchNumberingExecCltTypes":
                        Result = ConfigureElementBatchNumberingExecCltTypes(BatchNumberingDataContextForCLT.BatchNumeringCltTypes.Types);
                        break;
                    case "cElementsBatchNumberingExecCltMembers":
                        Result = ConfigureElementBatchNumberingExecCltTypes(BatchNumberingDataContextForCLT.BatchNumeringCltTypes.Members);
                        break;
                    case "cSortElementsByMarkOneByOne":
                        Result = SortElementsByMarkOneByOne();
                        break;
                    case "cSortWallsBySelectionInDirection":
                        Result = SortWallsBySelectionInDirection();
                        break;
                    case "cWriteSwingDirection":
                        Result = WriteSwingDirection();
                        break;
                    case "cWriteHandFlipOrientation":
                        Result = WriteHandFlipOrientation();
                        break;
                    case "cWriteOrientation":
                        Result = WriteOrientation();
                        break;
                    case "cCalculateElevations":
                        Result = CalculateElevations();
                        break;
                    case "cCalculateCoordinates":
                        Result = CalculateCoordinates();
                        break;
                    case "cQrBarcodeGenerator":
                        Result = await GenerateQrBarcodeForElements();
                        break;
                    case "cqrBarcodeFileLocation":
                        Result = QrBarcodeFileLocation();
                        break;
                }

                // Sent for every non-blank action, whatever the outcome. It uses the localized
                // action name as the event name and the Result text as its value.
                if (!string.IsNullOrWhiteSpace(Action))
                    Ga4Helper.SendCommandEventToGa(Localization.GetString(Action), Result.ToString(), "None");

                // A transaction that is no longer in the Started state is left alone here. A
                // started one is committed only on Succeeded, which keeps it in step with the
                // group decision below.
                if (_transaction.GetStatus() == TransactionStatus.Started)
                {
                    if (Result == Autodesk.Revit.UI.Result.Succeeded)
                        _transaction.Commit();
                    else
                        _transaction.RollBack();
                }

                // Handlers that only show dialogs, such as the path configuration ones, always
                // return Cancelled, so their runs end in a group rollback even when the dialog
                // saved settings elsewhere.
                if (Result == Autodesk.Revit.UI.Result.Succeeded)
                {
                    _transactionGroup.Assimilate();
                }
                else
                {
                    _transactionGroup.RollBack();
                }
            }
            catch (Exception exception)
            {
                // Hidden first so a progress window does not stay over the exception dialog.
                Progress.Hide();
                // The group may still be null, or already be finished, when the exception is
                // thrown. A transaction still open inside it is rolled back first, since the group
                // cannot be rolled back around it. Their own rollback errors are swallowed so the
                // original exception is the one shown.
                try
                {
                    if (_transaction?.GetStatus() == TransactionStatus.Started)
                        _transaction.RollBack();
                    _transactionGroup.RollBack();
                }
                catch (Exception)
                {
                }
                ExceptionHandler.Show(exception);
            }

            // Reached after normal completion and after a handled exception, but not after the
            // early global-error return.
            Progress.Hide();
            SurveyHelper.InitializeSurvey();
            Ga4Helper.SendEvents();
        }

        /// <summary>
        /// Copies only the XML files from the installed component's library folder to the active
        /// configuration location, or to its CLT subfolder when the subproduct value is set. The
        /// copy happens only when the target folder does not exist and the source folder does; an
        /// existing target is never refreshed. Example: active location A with subproduct value S
        /// gives target A\S, which is created and filled only if missing.
        /// </summary>
        public static void DownloadInstallTemplates()
        {
            string defaultLocation = ConfigurePathsController.Create().GetActiveLocation();

            string clt = ConfigAppDomain.GetValue("ApplicationData_SubProductG25CLT", "");
            if (!string.IsNullOrEmpty(clt))
            {
                defaultLocation = System.IO.Path.Combine(defaultLocation, clt);
            }

            string defaultLocationInProgramData = CurrentComponent.InstalledComponent?.LibraryLocation;
            if (!InputOutputUtilities.DirectoryExists(defaultLocation) && InputOutputUtilities.DirectoryExists(defaultLocationInProgramData))
            {
                InputOutputUtilities.CreateDirectory(defaultLocation);
                InputOutputUtilities.CopyDirectoryAndSubDirectories(defaultLocationInProgramData, defaultLocation, true, "*.xml");
            }
        }

        /// <summary>
        /// Shows the sort-configuration path dialog, seeded with the current active location. It
        /// always returns Cancelled and swallows any exception, so the command's transaction group
        /// is rolled back.
        /// </summary>
        private Result PathConfiguration()
        {
            try
            {
                string defLocation = GetActiveConfigurationsLocation();

                new ConfigurePathsShower()
                    .SetHelpUrl(cEHelp.GetHelpURL())
                    .SetInitialPersonalPath(defLocation)
                    .SetMainOuterGroupBoxHeader(Localization.GetString("groupBoxSelectWhereToStoreSortConfigFiles"))
                    .ShowDialog();
            }
            catch
            {
            }

            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// Resolves the folder holding sort configuration files. The default location comes from
        /// the installed library for the document's display unit system. The personal path is the
        /// tool's application-data folder, or the framing path settings for wood-framing CLT or
        /// smart-documentation products. For those products the preloader's destination folder is
        /// returned directly.
        /// </summary>
        public static string GetActiveConfigurationsLocation()
        {
            var defaultLocation = GetDefaultConfigurationLocation(UiApp.ActiveUIDocument.Document.DisplayUnitSystem);

            var initialPersonalPath = ApplicationData.GetApplicationDataAndToolFolder();
            if (ConfigAppDomain.IsWoodFramingCltOrSmartDocumentation())
                initialPersonalPath = FramingConfigurationPathConfigUtils.GetPathSettings();

            var multiConfig = new SMConfigFilesPreloader(defaultLocation, initialPersonalPath);

            if (ConfigAppDomain.IsWoodFramingCltOrSmartDocumentation())
                return multiConfig.DestinationDirectory;

            // For other products the paths controller, seeded with the preloader's destination,
            // picks the active location. A non-empty CLT subproduct value then extends it.
            // Example: active location A and value S give A\S\Configurations\Common. Since those
            // products already returned above, the check on the next lines is true whenever it is
            // reached.
            var activeLocation = ConfigurePathsController.Create().SetInitialPersonalPath(multiConfig.DestinationDirectory).GetActiveLocation();

            var clt = ConfigAppDomain.GetValue("ApplicationData_SubProductG25CLT", "");
            if (!ConfigAppDomain.IsWoodFramingCltOrSmartDocumentation())
            {
                if (!string.IsNullOrEmpty(clt))
                {
                    activeLocation = System.IO.Path.Combine(activeLocation, clt, "Configurations", "Common");
                }
            }
            
            return activeLocation;
        }

        /// <summary>
        /// Starts analytics tracking with the Revit login user id, the Revit version number, the
        /// installed package name and the package's minor version only. Any failure is swallowed,
        /// so missing package data cannot stop the command.
        /// </summary>
        public static void InitializeGA(UIApplication uiApp)
        {
            try
            {
                var userId = uiApp.Application.LoginUserId;
                var trackingID = "<GA4_MEASUREMENT_ID>";
                var mPSecret = "<GA4_API_SECRET>";
                var revitVersion = uiApp.Application.VersionNumber;
                var productName = CurrentPackage.InstalledPackage.Name;
                var installVersion = CurrentPackage.Package.VersionMinor.ToString();
                Ga4Helper.InitializeGA4Tracking(userId, trackingID, mPSecret, revitVersion, productName, installVersion);
            }
            catch
            {
                //ignore
            }
        }

        /// <summary>
        /// Lets the user pick an image parameter and a QR/barcode configuration for the current
        /// category, then generates the images into that parameter. The result is Succeeded only
        /// when the dialog is confirmed and GenerateQrBarcodes returns true. Each early exit and
        /// every caught exception yields Cancelled.
        /// </summary>
        private async Task<Result> GenerateQrBarcodeForElements()
        {
            var result = Autodesk.Revit.UI.Result.Cancelled;
            try
            {
                var container = new DocumentContainer(UiApp);
                // A selection that spans several categories cannot be marked as one set, so the
                // user is told and the command stops.
                if (SelectionUtils.IsMultipleCategoriesSelected(UiApp))
                {
                    UtilitiesSM.ShowMessage("messageBoxMultipleCategoriesSelected");
                    return Autodesk.Revit.UI.Result.Cancelled;
                }

                var dataProvider = new MarkingDataProvider(container);
                // The provider is given the filter from ConstructImageParameterFilter and asked to
                // collect the available type filters before the category and its data are read.
                dataProvider.SetElementsFilter(MarkingDataProvider.ConstructImageParameterFilter());
                dataProvider.SetCollectAvailableTypeFilters();

                var category = dataProvider.GetCategory(container);
                if (category == null)
                    return result;

                // The category id is cast to BuiltInCategory. A user-defined category can map to
                // INVALID, and that stops the command.
                var bic = (BuiltInCategory)category.Id.IntOrLong();
                if (bic == BuiltInCategory.INVALID)
                    return result;

                var markingData = dataProvider.CollectDataForCategory(bic);
                if (markingData == null)
                    return result;

                // Only parameters whose type is the image reference spec are candidates; with
                // none, the command stops.
                var parameterType = SpecTypeId.Reference.Image;
                var imageParameters = markingData.Parameters.FindAll(x => x.Type == parameterType);
                if (!imageParameters.Any())
                    return result;

                var configs = await QrBarcodeConfiguration.GetAllConfigurations(markingData.Bic.ToString());
                // The flag is true when any saved configuration names a mark parameter whose GUID
                // equals the Uid of one of the image parameters. If no configurations load (null),
                // the flag is false. Example: one configuration whose MarkParameter.Guid matches
                // an image parameter gives true.
                var qrBarcodeConfigs = dataProvider.CollectWriteToParameters(
                    imageParameters,
                    configs?.Any(config =>
                                 config.MarkParameter != null &&
                                 imageParameters.Any(p => p.Uid == config.MarkParameter.Guid)) ?? false);

                // The provider is narrowed to the collected category and the image type, and a
                // null parameter from Provide ends the command.
                var writeToParameterProvider = new WriteToParameterProvider(container, markingData.Elements, qrBarcodeConfigs)
                    .ForCategory(markingData.Cat)
                    .ForParameterType(parameterType);
                var parameter = writeToParameterProvider.Provide();
                if (parameter == null)
                    return result;

                // When the chosen parameter is not a by-config calculated one, the parameter list
                // is rebuilt from the elements, replacing the list collected earlier.
                if (!AdditionalCalculatedParamInfoUtils.IsByConfigParam(parameter.Uid))
                    markingData.Parameters = dataProvider.CollectParameters(markingData.Elements);

                // One aggregator is shared by the repository manager and the view model, so events
                // published by one reach the other.
                var eventAggregator = new EventAggregator();

                var manager = QrBarcodeConfiguration.ConstructRepositoryManager(
                    bic.ToString(),
                    eventAggregator,
                    new EntryGuidAndName {
                        Guid = parameter.Uid,
                        Name = parameter.NameSource,
                    });
                var markVm = new QrBarcodeMainViewModel(
                    container,
                    manager,
                    eventAggregator,
                    markingData.Cat,
                    parameter,
                    markingData.Parameters,
                    writeToParameterProvider,
                    markingData.AvailableTypeFilters);
                var mainView = new SortMarkQrBarcodeMainView();
                // The window's settings are bound to this XML file, so size and position carry
                // over between runs.
                ConfigurabelWindowSettingsAutomatic.BindWindowSettingsToFile(
                    mainView,
                    "QrWindowSettings.xml");
                mainView.Title = Localization.GetString("cQrBarcodeGenerator") + " - " + markingData.Cat.Name;
                // The view model raises Close to end the dialog through the view.
                markVm.Close += mainView.CloseView;
                mainView.DataContext = markVm;
                // Only an explicit true from the dialog continues. The chosen configuration is
                // converted to parameter info; a null conversion or a false generation leaves the
                // result Cancelled.
                if (mainView.ShowDialog() == true)
                {
                    var config = markVm.CurrentConfig;
                    var manager1 = dataProvider.ConvertQrBarcodeConfigToParamInfo(config);
                    if (manager1 != null && manager1.GenerateQrBarcodes(markingData.Elements))
                        result = Autodesk.Revit.UI.Result.Succeeded;
                }
            }
            catch (Exception)
            {
                //ignore
            }

            return result;
        }

        /// <summary>
        /// Makes sure the QR image folder under application data exists, then opens the path
        /// dialog. The dialog offers the project file's folder as the personal path (collapsed) and
        /// that image folder as the company path, and stores its choice in the user-settings file.
        /// It always returns Cancelled, and exceptions are swallowed.
        /// </summary>
        private Result QrBarcodeFileLocation()
        {
            try
            {
                var defaultLocation = System.IO.Path.Combine(ApplicationData.GetApplicationData(), QrBarcodeConfiguration.QrBarcodeDefaultFolderNameForQrImages);
                if (!System.IO.Directory.Exists(defaultLocation))
                    System.IO.Directory.CreateDirectory(defaultLocation);

                var fileName = ApplicationData.GetFileName(QrBarcodeConfiguration.QrBarcodeFileLocationFileNameInUserSettings);

                new ConfigurePathsShower()
                    .SetHelpUrl(cEHelp.GetHelpURL())
                    .SetInitialPersonalPath(System.IO.Path.GetDirectoryName(UiApp.ActiveUIDocument.Document.PathName))
                    .SetInitialCompanyPath(defaultLocation)
                    .SetCollapsedPersonalPath()
                    .SetRepositoryFullPath(fileName)
                    .SetPersonalPathItemLabel(TranslationUtils.GetString("projectFileLocation"))
                    .SetCompanyPathItemLabel(TranslationUtils.GetString("customLocation"))
                    .SetSharedPathItemLabel(TranslationUtils.GetString("customLocation"))
                    .SetTitle(Localization.GetString("cqrBarcodeFileLocation"))
                    .SetMainOuterGroupBoxHeader(Localization.GetString("cqrBarcodeFileLocation"))
                    .ShowDialog();
            }
            catch
            {
                //ignore
            }

            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// Opens the modeless one-by-one marking window, or restores it if it is already open. Show
        /// returns at once, so this command returns Succeeded and its transaction group closes
        /// before the user marks anything. Later edits from the window are therefore not part of
        /// this group.
        /// </summary>
        private Result SortElementsByMarkOneByOne()
        {
            try
            {
                if (_win != null)
                {
                    _win.WindowState = System.Windows.WindowState.Normal;
                    _win.BringIntoView();
                    return Autodesk.Revit.UI.Result.Succeeded;
                }

                var innerWinContentHack = new AcModalContentPresenterHack();

                var container = new DocumentContainer(UiApp);

                // The filter is built from the grid category with the flag set to true, and the
                // prompt asks the user to pick the element whose category is marked. A null pick
                // means the user cancelled.
                var selectionFilter = new SelectionFilterByCategory(new List<long>() { (long)BuiltInCategory.OST_Grids }, true);
                var selectedElement =
                    SelectionUtils.PromptUserToSelectInModel(container.UiApp, ObjectType.Element, selectionFilter,
                        Localization.GetString("messagePleaseSelectElementForMarking"));

                if (selectedElement == null)
                    return Autodesk.Revit.UI.Result.Cancelled;

                var seSchemaProvider = new SMOneByOneElementNumberSchemaProvider();

                var manager = new SMConfigsRepositoryProvider(container);

                var lastProv = new SMConfigsWithLastNumberForCategoryProvider(container, manager, seSchemaProvider);
                // Looks up the configurations available for the picked element's category together
                // with the current one and its last number. A null result or an empty list ends
                // the command.
                var configResult = lastProv.Provide(selectedElement);

                if(CollectionUtils.IsNullOrEmptyIList(configResult?.AvailabelConfigs))
                    return Autodesk.Revit.UI.Result.Cancelled;

                // All non-type elements of the picked element's category are gathered, and only
                // those passing the schema provider's HasInfo predicate are kept as already-marked
                // elements.
                var allElements = new ElementsProviderByElementFilerProvider(container, new CategoryNotTypeElementsFilterProvider().Provide(new List<BuiltInCategory>() { (BuiltInCategory)selectedElement.Category.Id.IntOrLong() }), new ElementPredicateFilter(seSchemaProvider.Provide().HasInfo));
                var fecMarkedViewModelProv = new MarkedElementViewModelsProvider(container, allElements, seSchemaProvider);
                var oneByOneElementMarker = new OneByOneElementMarker(container, manager, seSchemaProvider);

                var actionExecutor = ActionExecutor ?? new ActionExecutor(container.UiApp);

                _win = new OneByOneMarkingMainView(new OneByOneMarkingViewModel(container, selectedElement, selectedElement.Category, actionExecutor, seSchemaProvider, configResult.CurrentConfig, configResult.AvailabelConfigs, allElements, fecMarkedViewModelProv, oneByOneElementMarker, new MessageDialogService()));
                // Clearing the static field on close lets the next run open a fresh window.
                _win.Closed += (sender, args) =>
                {
                    _win = null;
                };
                if (ModlesChangingHelper != null)
                    ModlesChangingHelper.SetWindow(_win);
                else
                    new ModlessWindowDocumentChangingHelper(_win, UiApp);
                
                // Window state is persisted to this file, the help command is attached, and the
                // window is given an owner before it is shown.
                WindowStateSettingsHelper.SetWindowStatePersister("OneByOneMarkingWindowSettings.xml", _win);
                WindowHelpCommand.SetWindowHelpCommand(_win, cEHelp.GetHelpURL());
                RevitOwnerWindowHandler.SetOwner(_win);
                _win.Show();

                return Autodesk.Revit.UI.Result.Succeeded;
            }
            catch
            {
                //ignored
            }

            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// Returns Cancelled, so this action rolls back the transaction group.
        /// </summary>
        private Result SortWallsBySelectionInDirection()
        {
            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// Runs SortMark with no category, so the marking controller determines the category. Any
        /// exception becomes Cancelled.
        /// </summary>
        private Result SortElements()
        {
            try
            {
                return SortMark();
            }
            catch (Exception)
            {
            }

            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// Stops with Cancelled when the document has no category for the given id. When the
        /// category has no elements, it warns first and then stops. Otherwise it sorts that
        /// category through SortMark.
        /// </summary>
        public Result SortElements(BuiltInCategory bic)
        {
            var cat = UiApp.ActiveUIDocument.Document.Settings.Categories.get_Item(bic);

            if (cat == null)
                return Autodesk.Revit.UI.Result.Cancelled;

            if (!CollectorUtils.CheckElementsOfCategory(UiApp.ActiveUIDocument.Document, bic))
            {
                MessageBoxUtilities.ShowMessage1(Localization.GetString("messageNoElementsToProcesss"), MessageBoxIcon.Warning);
                return Autodesk.Revit.UI.Result.Cancelled;
            }

            return SortMark(cat);
        }

        /// <summary>
        /// Shared sorting path. It refuses mixed-category selections, collects category data
        /// (optionally for a given category), sends grids to the grid sorter and opens the marking
        /// dialog for everything else. Succeeded means the dialog processed at least one element or
        /// the user chose to manage parameters.
        /// </summary>
        public Result SortMark(Category category = null)
        {
            if (SelectionUtils.IsMultipleCategoriesSelected(UiApp))
            {
                UtilitiesSM.ShowMessage("messageBoxMultipleCategoriesSelected");
                return Autodesk.Revit.UI.Result.Cancelled;
            }

            var catParamData = MarkingController.Init(new DocumentContainer(UiApp))
                .SetAnalysisCategory(category).InitializeDataForMarking();

            if (catParamData == null)
                return Autodesk.Revit.UI.Result.Cancelled;


            // Grids never reach the marking dialog. They go to the grid sorter.
            if (((BuiltInCategory)catParamData.Cat.Id.IntOrLong()) == BuiltInCategory.OST_Grids)
            {
                GalvoLio.Revit.Extentions.Common.Controls.SortGrids.SortGrids.Sort(UiApp.ActiveUIDocument.Document, false, TransactionGroupName);
                return Autodesk.Revit.UI.Result.Succeeded;
            }

            string defaultConfigurationLocation = GetDefaultConfigurationLocation(UiApp.ActiveUIDocument.Document.DisplayUnitSystem);
            List<Element> processedElements = null;
            string activeParameterNameInfo = string.Empty;

            // SortNew fills the processed list and the parameter description through the ref
            // arguments; writeMarkingParameter is passed as false.
            var exitCode = MarkingController.SortNew(UiApp, catParamData, ref activeParameterNameInfo, ref processedElements, defaultConfigurationLocation, GetActiveConfigurationsLocation(), writeMarkingParameter: false);

            // After a sort exit, 12 processed elements produce a message naming 12, the category
            // and the parameter, and return Succeeded. An empty or null list gets an information
            // message naming 0 and falls through to Cancelled.
            if (exitCode == GalvoLio.Global.FormExitCodes.SortElements)
            {
                if (processedElements != null && processedElements.Count > 0)
                {
                    MessageBoxUtilities.ShowMessage1(Localization.GetString("messageElementProcessedResult", new [] { processedElements.Count.ToString(), catParamData.Cat.Name, activeParameterNameInfo}));
                    return Autodesk.Revit.UI.Result.Succeeded;
                }
                MessageBoxUtilities.ShowMessage1(Localization.GetString("messageNoProceededElements", new [] { "0", catParamData.Cat.Name }), (MessageBoxIcon.Information));
            }
            else if (exitCode == GalvoLio.Global.FormExitCodes.ManageParameters)
            {
                return Autodesk.Revit.UI.Result.Succeeded;
            }

            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// Stores each element's orientation in the chosen parameter, with categories limited to
        /// windows, doors and walls and the by-config option off. The message compares saved and
        /// total counts, for example 8 of 10. The result is Succeeded even when none were saved.
        /// </summary>
        private Result WriteOrientation()
        {
            var catParamData = MarkingController.Init(new DocumentContainer(UiApp)).SetByConfigParameterOption(false).SetCategoriesSelectionFilter(IsValidWriteOrientationCategory).InitializeDataForMarking();
            if (catParamData == null || catParamData.MarkParameter == null)
                return Autodesk.Revit.UI.Result.Cancelled;

            int processedElementsCount = 0;
            var processedElements = catParamData.Elements.Select(x => x.E).ToList();
            foreach (var element in processedElements)
            {
                if (OrientationServices.SaveElementOrientation(element, catParamData.MarkParameter.Name))
                    processedElementsCount++;
            }

            MessageBoxUtilities.ShowMessage1(Localization.GetString("messageProceedElements", new[] { processedElementsCount.ToString(), processedElements.Count.ToString(), catParamData.Cat.Name, catParamData.MarkParameter.Name }));
            return Autodesk.Revit.UI.Result.Succeeded;
        }

        /// <summary>
        /// Category filter for WriteOrientation: only windows, doors and walls pass, and a null
        /// category is rejected.
        /// </summary>
        private bool IsValidWriteOrientationCategory(Category cat)
        {
            if (cat == null)
                return false;

            if (((BuiltInCategory)cat.Id.IntOrLong()) == BuiltInCategory.OST_Windows ||
                ((BuiltInCategory)cat.Id.IntOrLong()) == BuiltInCategory.OST_Doors ||
                ((BuiltInCategory)cat.Id.IntOrLong()) == BuiltInCategory.OST_Walls)
                return true;

            return false;
        }

        /// <summary>
        /// Writes door swing directions into the parameter the user picks from the door category.
        /// It stops early when the model has no doors, when no parameter is chosen, or when the
        /// name is empty. Succeeded requires a true return from Write and a non-null processed
        /// list; the count in the message comes from that list.
        /// </summary>
        private Result WriteSwingDirection()
        {
            if (!CollectorUtils.CheckElementsOfCategory(UiApp.ActiveUIDocument.Document, BuiltInCategory.OST_Doors))
            {
                MessageBoxUtilities.ShowMessage1(Localization.GetString("messageNoElementsToProcesss"), MessageBoxIcon.Warning);
                return Autodesk.Revit.UI.Result.Cancelled;
            }

            var cat = UiApp.ActiveUIDocument.Document.Settings.Categories.get_Item(BuiltInCategory.OST_Doors);
            var catParamData = MarkingController.Init(new DocumentContainer(UiApp)).SetAnalysisCategory(cat).SetByConfigParameterOption(false).InitializeDataForMarking();
            if (catParamData == null || catParamData.MarkParameter == null)
                return Autodesk.Revit.UI.Result.Cancelled;

            var parameterName = catParamData.MarkParameter.Name;
            if (string.IsNullOrEmpty(parameterName))
                return Autodesk.Revit.UI.Result.Cancelled;

            List<Element> processedElements = null;
            // Null captions and a false flag distinguish this swing-direction call from the
            // flipped/mirrored call in WriteHandFlipOrientation.
            if (SwingDirection.Write(UiApp.ActiveUIDocument.Document, cat, parameterName, ref processedElements, null, null, false, operationTransactionGroupName: TransactionGroupName, showMessage: true) && processedElements != null)
            {
                MessageBoxUtilities.ShowMessage1(Localization.GetString("messageElementProcessedResult", new[] { processedElements.Count.ToString(), cat.Name, parameterName }));
                return Autodesk.Revit.UI.Result.Succeeded;
            }
          
            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// Writes flipped/mirrored state for whatever category the user picks, using the localized
        /// not-flipped and flipped captions. The processed list starts as the collected elements
        /// and is passed by ref, so the count in the message is whatever list Write leaves behind.
        /// </summary>
        private Result WriteHandFlipOrientation()
        {
            var catParamData = MarkingController.Init(new DocumentContainer(UiApp)).SetByConfigParameterOption(false).
                InitializeDataForMarking();

            if (catParamData == null || catParamData.MarkParameter == null)
                return Autodesk.Revit.UI.Result.Cancelled;

            var parameterName = catParamData.MarkParameter.Name;
            var processedElements = catParamData.Elements.Select(x => x.E).ToList();
            var processedElementsCategory = catParamData.Cat;

            if (SwingDirection.Write(UiApp.ActiveUIDocument.Document, processedElementsCategory, parameterName, ref processedElements, Localization.GetString("globalCaptionNotFlippedMirrored"), Localization.GetString("globalCaptionFlippedMirrored"), true, operationTransactionGroupName: TransactionGroupName, showMessage: true))
            {
                MessageBoxUtilities.ShowMessage1(Localization.GetString("messageElementProcessedResult", new[] { processedElements.Count.ToString(), processedElementsCategory.Name, parameterName }));
                return Autodesk.Revit.UI.Result.Succeeded;
            }

            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// Warns and returns Cancelled when the model has no grids; otherwise it sorts them and
        /// returns Succeeded. Exceptions from the sorter become Cancelled.
        /// </summary>
        private Result SortGrids()
        {
            try
            {
                if (!CollectorUtils.CheckElementsOfCategory(UiApp.ActiveUIDocument.Document, BuiltInCategory.OST_Grids))
                {
                    MessageBoxUtilities.ShowMessage1(Localization.GetString("messageNoElementsToProcesss"), MessageBoxIcon.Warning);
                    return Autodesk.Revit.UI.Result.Cancelled;
                }

                GalvoLio.Revit.Extentions.Common.Controls.SortGrids.SortGrids.Sort(UiApp.ActiveUIDocument.Document, false, TransactionGroupName);
                return Autodesk.Revit.UI.Result.Succeeded;
            }
            catch (Exception)
            {
            }

            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// Calls the worker with no code, so the user is asked which elevation to compute.
        /// </summary>
        private Result CalculateElevations()
        {
            return RecalculateElevations();
        }

        /// <summary>
        /// Writes elevations into a Length-typed parameter chosen by the user. Work happens only
        /// when code is empty: the user picks T, B, PT or PB (shared top/bottom, project
        /// top/bottom), and a null pick cancels. With a non-empty code the method falls through to
        /// Cancelled.
        /// </summary>
        private Result RecalculateElevations(string code = null)
        {
            try
            {
                var catParamData = MarkingController.Init(new DocumentContainer(UiApp)).SetByConfigParameterOption(false).SetParameterType(SpecTypeId.Length).InitializeDataForMarking();
                if (catParamData == null || catParamData.MarkParameter == null)
                    return Autodesk.Revit.UI.Result.Cancelled;

                var parameterName = catParamData.MarkParameter.Name;
                List<Element> processedElements = catParamData.Elements.Select(x => x.E).ToList();

                if (String.IsNullOrEmpty(code))
                {
                    var type = new SelectItemWithListViewShower<string>(new GalvoLio.Common.Model.SelectItemViewModel<string>(
                        new List<GalvoLio.Common.Model.DisplayModel<string>>()
                        {
                            "T".ToDisplayModel(Localization.GetString("menuItemCalculateElevationsSharedTop1")),
                            "B".ToDisplayModel(Localization.GetString("menuItemCalculateElevationsSharedBottom1")),
                            "PT".ToDisplayModel(Localization.GetString("menuItemCalculateElevationsProjectTop1")),
                            "PB".ToDisplayModel(Localization.GetString("menuItemCalculateElevationsProjectBottom1"))
                        }), TransactionGroupName).Show();

                    if (type == null)
                        return Autodesk.Revit.UI.Result.Cancelled;

                    try
                    {
                        ProgressUtilities.Show(Localization.GetString("globalCaptionProcessingData"));

                        GalvoLio.Revit.Extentions.Common.Controls.Modify2MenuCommands.CalculateElevations.CalculateElevationss(type, processedElements, parameterName, UiApp);

                        if (processedElements != null)
                        {
                            // The category name is taken from the first element. For an empty list
                            // the index throws, the name stays empty and the message still reports
                            // 0.
                            string catName = "";
                            try
                            {
                                catName = processedElements[0].Category.Name;
                            }
                            catch
                            {

                            }
                            MessageBoxUtilities.ShowMessage1(Localization.GetString("messageElementProcessedResult",
                                new[] { processedElements.Count.ToString(), catName, parameterName }));

                            return Autodesk.Revit.UI.Result.Succeeded;
                        }
                    }
                    catch
                    {

                    }
                }
            }
            catch (Exception)
            {
            }

            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// First acts as "no point chosen yet", which makes the worker ask the user for the point
        /// type.
        /// </summary>
        private Result CalculateCoordinates()
        {
            return CalculateCoordinates(CurveCalculationtype.First);
        }

        /// <summary>
        /// Writes a coordinate string for each element into the chosen parameter. Only a First
        /// argument leads to the point-type dialog and the calculation; picking nothing there
        /// leaves First and cancels. An empty element list cancels before the dialog.
        /// </summary>
        private Result CalculateCoordinates(CurveCalculationtype pointType)
        {
            try
            {
                var catParamData = MarkingController.Init(new DocumentContainer(UiApp)).SetByConfigParameterOption(false).InitializeDataForMarking();
                if (catParamData == null || catParamData.MarkParameter == null)
                    return Autodesk.Revit.UI.Result.Cancelled;

                var parameterName = catParamData.MarkParameter.Name;

                List<Element> processedElements = catParamData.Elements.Select(x => x.E).ToList();

                if (processedElements.IsEmpty())
                    return Autodesk.Revit.UI.Result.Cancelled;

                if (pointType == CurveCalculationtype.First)
                {
                    pointType = new SelectItemWithListViewShower<CurveCalculationtype>(new GalvoLio.Common.Model.SelectItemViewModel<CurveCalculationtype>(new List<GalvoLio.Common.Model.DisplayModel<CurveCalculationtype>>()
                    {
                        CurveCalculationtype.SharedStartPoint.ToDisplayModel(Localization.GetString("menuItemCalculateCoordinatesSharedByStartPoint1")),
                        CurveCalculationtype.SharedMiddlePoint.ToDisplayModel(Localization.GetString("menuItemCalculateCoordinatesSharedByMiddlePoint1")),
                        CurveCalculationtype.SharedEndPoint.ToDisplayModel(Localization.GetString("menuItemCalculateCoordinatesSharedByEndPoint1")),
                        CurveCalculationtype.ProjectStartPoint.ToDisplayModel(Localization.GetString("menuItemCalculateCoordinatesProjectByStartPoint1")),
                        CurveCalculationtype.ProjectMiddlePoint.ToDisplayModel(Localization.GetString("menuItemCalculateCoordinatesProjectByMiddlePoint1")),
                        CurveCalculationtype.ProjectEndPoint.ToDisplayModel(Localization.GetString("menuItemCalculateCoordinatesProjectByEndPoint1"))
                    }), TransactionGroupName).Show();

                    if (pointType == CurveCalculationtype.First)
                        return Autodesk.Revit.UI.Result.Cancelled;

                    try
                    {
                        ProgressUtilities.Show(Localization.GetString("globalCaptionProcessingData"));
                        Progress.ProgressInit(processedElements.Count);

                        var calculator = new CalculateCoordinates(UiApp);

                        foreach (var element in processedElements)
                        {
                            Progress.ProgressNext();

                            // Elements that lack the parameter, or where it is not a text
                            // parameter, are skipped but still counted in the final message.
                            var param = element.GetParameter(parameterName);
                            if (param == null ||
                                param.Definition.GetDataType() != SpecTypeId.String.Text)
                                continue;

                            var coo = calculator.CalculateCoordinatess(element, pointType);

                            param.Set(coo);
                        }
                    }
                    catch
                    {

                    }

                    MessageBoxUtilities.ShowMessage1(Localization.GetString("messageElementProcessedResult", new[] { processedElements.Count.ToString(), catParamData.Cat.Name, parameterName }));
                    return Autodesk.Revit.UI.Result.Succeeded;
                }

                Progress.ProgressMargue();
            }
            catch (Exception)
            {
            }

            return Autodesk.Revit.UI.Result.Cancelled;
        }

        /// <summary>
        /// Resolves the library folder for the given unit system from the installed component's
        /// library location. A missing component passes null on to GetInstalledLibraryLocation.
        /// </summary>
        public static string GetDefaultConfigurationLocation(DisplayUnit displayUnit)
        {
            return LibraryUtilities.GetLibraryLocation(displayUnit, LibraryUtilities.GetInstalledLibraryLocation(CurrentComponent.InstalledComponent?.LibraryLocation), true);
        }

        /// <summary>
        /// Deletes the sort-mark storage entity from every selected element that has saved sort
        /// data. Per-element failures are swallowed so the rest are still processed. The status
        /// counter starts at 1, showing for example "3 of 10" on the third element. An empty
        /// selection gets a message and Cancelled; otherwise the result is Succeeded, even if no
        /// element had data.
        /// </summary>
        private Result ClearPreviousSortDataFromElements()
        {
            var retValue = Autodesk.Revit.UI.Result.Cancelled;

            try
            {
                List<Element> selectedElements = SelectionUtils.GetSelectionElements(UiApp.ActiveUIDocument);

                if (!CollectionUtils.IsNullOrEmptyIList(selectedElements))
                {
                    ProgressUtilities.Show(Localization.GetString("commandClearPreviousSortDataFromElements"));
                    ProgressUtilities.InitCounter(selectedElements.Count);
                    int elementsCount = 1;

                    foreach (var element in selectedElements)
                    {
                        ProgressUtilities.SetStatus(
                            string.Format(Localization.GetString("labelErasingMarkingInfoFromElement"), elementsCount,
                                selectedElements.Count));

                        try
                        {
                            var smInfo = SMElementData.Load(element);
                            if (smInfo != null)
                            {
                                try
                                {
                                    // The schema is looked up from the stored data's GUID and its
                                    // entity is removed from the element.
                                    Schema schema = SchemaUtils.GetSchema(new Guid(SMElementData.Schema_GUID));
                                    element.DeleteEntity(schema);
                                }
                                catch (Exception)
                                {
                                }
                            }
                        }
                        catch
                        {

                        }

                        elementsCount++;

                        ProgressUtilities.IncrementProgressCounter();
                    }

                    retValue = Autodesk.Revit.UI.Result.Succeeded;
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show(Localization.GetString("messagePleaseSelectElementForClear"), Localization.GetString("messageBoxCaptionMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            catch (Exception)
            {
            }
            ProgressUtilities.Hide();

            return retValue;
        }

        /// <summary>
        /// Opens the batch-numbering configuration. Subproducts whose name starts with SmartDetails
        /// use the smart-details configuration path as the repository. Succeeded only when the
        /// dialog returns true, and exceptions become Cancelled.
        /// </summary>
        public Result ConfigureElementBatchNumbering()
        {
            var retValue = Autodesk.Revit.UI.Result.Cancelled;

            try
            {
                string customRepoPath = null;
                if (ConfigAppDomain.GetValue("ApplicationData_SubProductG25", "").StartsWith("SmartDetails"))
                    customRepoPath = DetailsConfigurationManagerBase.GetNewConfigurationPathOfSmartDetails();

                var batchNumberingConfig = new ElementBatchNumberingConfig(new DocumentContainer(UiApp)) { CustomRepositoryPath = customRepoPath };
                var result = batchNumberingConfig.ShowConfig();

                if (result)
                    retValue = Autodesk.Revit.UI.Result.Succeeded;
            }
            catch (Exception)
            {
            }

            return retValue;
        }

        /// <summary>
        /// Opens the CLT batch-numbering configuration for the given element/type/member kind. The
        /// GUID comes from the CLT types table. When that gives null, an exact OAK subproduct uses
        /// its own description and any other subproduct uses the enum description. Succeeded only
        /// when the dialog returns true.
        /// </summary>
        private Result ConfigureElementBatchNumberingExecCltTypes(BatchNumberingDataContextForCLT.BatchNumeringCltTypes configType)
        {
            var retValue = Autodesk.Revit.UI.Result.Cancelled;
            try
            {
                var guid = BatchNumberingDataContextForCLT.GetCltTypesGUID(configType);
                guid = guid ?? 
                       (ConfigAppDomain.GetValue("ApplicationData_SubProductG25", "") == "OAK" ? BatchNumberingDataContextForCLT.DescriptionOAKBatchNumeringCltTypes(configType) : configType.GetDescription());

                var batchNumberingConfig = new ElementBatchNumberingConfig(new DocumentContainer(UiApp));
                var result = batchNumberingConfig.ShowConfigWoodFramingCLT(guid);

                if (result)
                    retValue = Autodesk.Revit.UI.Result.Succeeded;
            }
            catch (Exception)
            {
            }

            return retValue;
        }

    }
}
