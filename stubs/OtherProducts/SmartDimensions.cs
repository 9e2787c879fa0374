// Stand-in for the SmartDimensions floating menu of the framing dimensioning plug-in, whose code is not part of this
// build: its menu says so and holds no tool.
using System;
using System.Collections.Generic;
using System.IO;
using Autodesk.Revit.UI;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.FramingDimensioning.Common
{
    public static class ConfigurationRepositoryPathUtils
    {
        /// <summary>
        /// The folder the running tool keeps the configurations common to its tools in.
        /// </summary>
        public static string GetPathToCommonToolFolder() =>
            Path.Combine(ApplicationData.GetApplicationDataAndToolFolder(), "Configurations", "Common");
    }
}

namespace GalvoLio.Revit.FramingDimensioning.Starts
{
    public static class SmartDimensionsCompositeRoot
    {
        public static void InitSmartDimensions(UIApplication uiApp, string settingsPath)
        {
            AbsentTool.Start("SmartDimensions", "SmartDimensions");
        }
    }

    public class SmartDimensionsAsyncMainViewVM : IMovableMenuViewMainVM
    {
        public SmartDimensionsAsyncMainViewVM(Func<string> appSettingsPath)
        {
        }

        public string Title { get; set; }

        public IEnumerable<TaskAction> CreateTaskActions() => new TaskAction[0];
    }
}
