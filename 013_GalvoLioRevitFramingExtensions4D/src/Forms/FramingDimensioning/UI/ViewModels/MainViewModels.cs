using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using Autodesk.Revit.UI;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Base;
using GalvoLio.Wpf.Extensions.Base;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.ViewModels
{
    /// <summary>
    /// The view model of the collapsible tool window: the buttons of its menu, each running its tool through the
    /// menu's executor.
    /// </summary>
    public class AsyncMainViewModel
    {
        public AsyncMainViewModel(IEnumerable<TaskAction> taskActions, Action<Action<UIApplication>> execute)
        {
            TaskActions = taskActions.ToList();
            RunTaskAction = new RelayCommandWithRS(taskAction => execute(((TaskAction)taskAction).Action));
        }

        public List<TaskAction> TaskActions { get; }

        public ICommand RunTaskAction { get; }
    }

    /// <summary>
    /// The view model of the dialog that picks a dimensioning configuration.
    /// </summary>
    public class ConfigurationSelectionMainViewModel : ViewModelBaseForDetails
    {
    }

    /// <summary>
    /// The view model of the dimensioning settings dialog.
    /// </summary>
    public class ConfigurationSettingsMainViewModel : ViewModelBaseForDetails
    {
    }

    /// <summary>
    /// The view model of the dimension configuration dialog; the dialog calls Load once it is shown.
    /// </summary>
    public class DimensionConfigurationMainViewModel : ViewModelBaseForDetails
    {
        public void Load()
        {
        }
    }
}
