/*
 * Builds and shows the split-parts configuration tree window for PartConfigurationVM items, with
 * one instance keyed to a fixed GUID. InitializeConfigurationWindow does the shared setup: it
 * returns a window that is already open unchanged, and otherwise picks a config manager, merges
 * the split settings resources, binds the current view model, and sets size, help, title, document
 * holder, persisted window settings and Topmost. ShowForm passes the window to
 * ApplySplitPartsConfigurationManager for the Apply workflow. ShowFormForModification loads
 * visibility settings from layer metadata and shows the window modally, with Save acting as
 * Modify.
 */
using System.Windows;
using GalvoLio.CommonControls.UI.TreeConfiguration;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;
using GalvoLio.ElementExtentions;
using GalvoLio.Repository.Configuration;
using GalvoLio.Repository.Repositories.Implementations;
using GalvoLio.Revit.FramingExtensions4D.Classes.Parts.Split.Modify;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.Controllers;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM;
using GalvoLio.Utilities;
using Autodesk.Revit.UI;
using Tallenex.Mui;


namespace  GalvoLio.Revit.SmartDetails.Commands.SplitParts;


public class TMainWindow2PartOrSheathingConfigurationShower
{
    private const string PartConfigWindowGuid = "E15FBE58-E4A4-471E-B4D3-7E87CDA0374A";
    private const string PartConfigWindowTitleMessageKey = "cNonSheathingPartConfigurationForm";
    private const string PartConfigWindowSettingsFilename = "PartConfigutationWindowSettings.xml";

    private const string
        HideUnusedTabsLabelKey =
            "labelHideUnusedTabs";

    /// <summary>
    /// Returns false without showing anything when the window for this GUID is already open;
    /// otherwise it returns the result of the manager's Show.
    /// </summary>
    public static bool? ShowForm(UIApplication uiApp, GenericRepository<PartConfigurationVM> repository=null)
    {
        TMainWindow2Shower<PartOrSheathingConfigurationTreeWindowVM<PartConfigurationVM>> shower =
            InitializeConfigurationWindow(uiApp, repository, false);

        if (!shower.WasAlreadyOpened)
        {
            ApplySplitPartsConfigurationManager configurationManager =
                new ApplySplitPartsConfigurationManager(shower, uiApp, PartConfigWindowGuid);

            bool? showResult = configurationManager.Show();

            return showResult;
        }

        return false;
    }

    private static TMainWindow2Shower<PartOrSheathingConfigurationTreeWindowVM<PartConfigurationVM>>
        InitializeConfigurationWindow(UIApplication uiApp,
            GenericRepository<PartConfigurationVM> repository, bool isModification)
    {

        string guid = PartConfigWindowGuid;
        string message = PartConfigWindowTitleMessageKey;
        string settingsFileName = PartConfigWindowSettingsFilename;

        TMainWindow2Shower<PartOrSheathingConfigurationTreeWindowVM<PartConfigurationVM>> shower =
            new TMainWindow2Shower<PartOrSheathingConfigurationTreeWindowVM<PartConfigurationVM>>(guid, !isModification);

        // An open instance is returned before setup, so its config manager, bindings and size are
        // not replaced.
        if (shower.WasAlreadyOpened)
            return shower;

        // Modification uses the single-configuration manager, and ShowForm uses the full manager;
        // both get the same document, repository and empty final argument.
        if (isModification)
        {
            shower.ConfigManager =
                new SinglePartOrSheathingConfigurationVmConfigManager<PartConfigurationVM>(shower.Form, uiApp.ActiveUIDocument.Document, repository, "");
        }
        else
        {
            shower.ConfigManager =
                new PartOrSheathingConfigurationVmConfigManager<PartConfigurationVM>(shower.Form, uiApp.ActiveUIDocument.Document,
                    repository, "");
        }
        // create tree with datatemplates in resources
        TreeConfigWindowHelper.SetTemplateDictionaries(shower.Form);
        // Adds the split settings tab templates from the FramingExtensions4D assembly on top of
        // the shared tree templates set just above.
        shower.Form.Resources.MergedDictionaries.Add(new ResourceDictionary { Source = new System.Uri("pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component/Forms/PartConfiguration/View/SplitSettingsTab.xaml") });
        // The bound view model is the manager's current one; ShowFormForModification later changes
        // the visibility on this same instance.
        PartOrSheathingConfigurationTreeWindowVM<PartConfigurationVM> mainVM =
            shower.ConfigManager.GetCurentConfigVM();
        shower.Form.BindCurrentConfig(mainVM);

        shower.Form.Width = 1310;
        shower.Form.Height = 700;
         shower.Form.HelpUrl = AppDomainUtils.ConfigAppDomain.GetHelpUrl("");
         // The title joins two localized strings with ". ", giving "<cSplitParts text>.
         // <non-sheathing part configuration text>".
         shower.Form.Title = Localization.GetString("cSplitParts")  + ". " + Localization.GetString(message);

        shower.Form.DocHolder = new DocumentContainer(uiApp, false, true);

        // Window settings are stored in the XML file named by PartConfigWindowSettingsFilename.
        GalvoLio.Common.UI.ConfigurabelWindowSettingsAutomatic.BindWindowSettingsToFile(shower.Form, settingsFileName, true, true);

        shower.Form.Topmost = true;
        return shower;
    }

    public static bool? ShowFormForModification(UIApplication uiApp, GenericRepository<PartConfigurationVM> repository, PartLayerMetadata partLayerMetadata)
    {
        TMainWindow2Shower<PartOrSheathingConfigurationTreeWindowVM<PartConfigurationVM>> shower =
            InitializeConfigurationWindow(uiApp, repository, true);

        if (shower == null)
            return null;
        // The effective configuration's visibility is replaced with settings built from the given
        // layer metadata before the window is displayed.
        shower.ConfigManager.GetCurentConfigVM().EffectiveConfigurationVm.Visibility =
            new PartConfigurationVM.VisibilitySettings(partLayerMetadata);
        PartOrSheathingConfigurationTreeWindowVM<PartConfigurationVM> model =
            shower.ConfigManager.GetCurentConfigVM();

        shower.Form.buttonSave.Content = FramingLocalizationUtils.GetString("globalCaptionModify", "");

        // Clicking Save, relabelled as Modify just above, closes the window with an OK result, so
        // ShowDialog returns true.
        shower.Form.buttonSave.Click += delegate (object s, RoutedEventArgs e)
        {
            shower.Form.SetOkDialogResultAndClose();
        };

        // The window is shown modally here and has no Apply button, unlike the ShowForm path.
        var dialogResult = shower.Form.ShowDialog();

        return dialogResult;
    }
}
