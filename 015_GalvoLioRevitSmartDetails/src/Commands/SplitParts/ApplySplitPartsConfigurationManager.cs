/*
 * Shows the part split configuration window with an added Apply button and runs the split on the
 * active Revit document without closing the window. Show injects the button, displays the window
 * through the run-mode manager and, on a first run that returns true, raises the shared
 * ModlessCommandState flag and clears it again on Closing. Apply hides the window, queues a task
 * on a named modeless executor that saves the configuration as default and passes its effective
 * configuration to PartSplitterTool, and then shows the window again.
 */
using System.Windows;
using GalvoLio.CommonControls.UI.TreeConfiguration;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes;
using GalvoLio.Common.UI;
using GalvoLio.Repository.Configuration;
using GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM;
using Autodesk.Revit.UI;
using System.ComponentModel;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;

namespace  GalvoLio.Revit.SmartDetails.Commands.SplitParts;


public class ApplySplitPartsConfigurationManager
{
    private readonly TMainWindow2Shower<PartOrSheathingConfigurationTreeWindowVM<PartConfigurationVM>> _shower;
    private readonly RunModeManager _runModeManager = new RunModeManager();
    private readonly string _guid;
    protected readonly TreeConfigMainWindow _window;
    protected readonly UIDocument _uiDoc;

    public ApplySplitPartsConfigurationManager(
        TMainWindow2Shower<PartOrSheathingConfigurationTreeWindowVM<PartConfigurationVM>> shower,
        UIApplication uiApp, string guid)
    {
        this._shower = shower;
        this._guid = guid;
        _window = shower.Form;
        _uiDoc = uiApp.ActiveUIDocument;
    }

    /// <summary>
    /// The button setup runs before the window is displayed, so the Apply button is already present
    /// when the window appears.
    /// </summary>
    public bool? Show()
    {
        InjectApplyButton();
        var dialogResult = _runModeManager.Show(_window, _guid, out var roRun);
        if (!roRun)
        {
            // OnFirstTimeShowing and the flag setup run only when roRun comes back false.
            OnFirstTimeShowing();
            if (dialogResult.HasValue && dialogResult == true)
            {

                // The flag is raised only for a true result, and the Closing handler is attached
                // in the same branch so that the flag is cleared when the window closes.
                ModlessCommandState.Active = true;
                _window.Closing += WindowOnClosing;
            }

        }

        return dialogResult;
    }

    /// <summary>
    /// Empty hook that subclasses can override to do their own setup.
    /// </summary>
    protected virtual void OnFirstTimeShowing()
    {

    }

    public void Hide()
    {
        try
        {
            _window.Hide();
        }
        catch
        {

        }
    }

    /// <summary>
    /// The Cancel button is made visible and relabelled as Close, so the window can be dismissed
    /// while Save and Apply stay available.
    /// </summary>
    private void InjectApplyButton()
    {
        InjectApplyButton(_window);
        _window.buttonCancel.Visibility = Visibility.Visible;
        _window.buttonCancel.Content = FramingLocalizationUtils.GetString("globalCaptionClose", "");
        _window.buttonSave.Content = FramingLocalizationUtils.GetString("globalCaptionSave", "");
    }

    private void InjectApplyButton(TreeConfigMainWindow window)
    {
        window.buttonApply.Visibility = Visibility.Visible;
        window.buttonApply.Content = FramingLocalizationUtils.GetString("buttonApply", "");
        window.buttonApply.Click += ButtonApplyOnClick;
    }

    private void ButtonApplyOnClick(object sender, RoutedEventArgs e)
    {
        OnApply();
    }

    protected void OnApply()
    {
        try
        {
            // The window is hidden while the queued task changes the model, and the task shows it
            // again afterwards.
            _window?.Hide();
            try
            {
                // If no executor is registered under this name, the null-conditional call skips
                // the save and the split entirely.
                GalvoLio.Common.Excecutors.AppDomainBasedStatic.TaskExecutor.GetModellesTaskExecutor("GalvoLio.Revit.Extentions.Modeless_Task_Executor")?.Invoke(() =>
                {
                    try
                    {
                        // The configuration is saved and set as default before the split, so the
                        // settings the split uses are the ones that are stored.
                        _shower.ConfigManager.SaveAndSetDefaultConfig();

                            var splitter = new PartSplitterTool(_uiDoc.Document);
                            splitter.ApplyConfiguration(_shower.ConfigManager.GetCurentConfigVM().EffectiveConfigurationVm);
                    }
                    catch (System.Exception ex)
                    {
                        // A failed save or split is reported in a dialog titled with the Apply
                        // caption, and the code then goes on to show the window again.
                        TaskDialog.Show(FramingLocalizationUtils.GetString("buttonApply", ""), ex.Message);
                    }

                    // The window is shown again after both success and failure, with its owner set
                    // before it appears.
                    RevitOwnerWindowHandler.SetOwner(_window);
                    _window.Show();
                });
            }
            catch
            {
            }
        }
        catch
        {
        }
    }

    private void WindowOnClosing(object sender, CancelEventArgs e)
    {
        // The handler unsubscribes itself, so it runs only once for the subscription made in Show.
        _window.Closing -= WindowOnClosing;
        ModlessCommandState.Active = false;
    }
}
