// Stand-in for SmartTags, the product that tags framed elements from its own floating menu, whose code is not part
// of this build: its menu says so and holds no tool.
using System;
using System.Collections.Generic;
using Autodesk.Revit.UI;
using GalvoLio.Common.Excecutors.Implementations;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;

namespace GalvoLio.Revit.SmartTags.QuickMenu
{
    public class SmartTagsAsyncMainViewVM : IMovableMenuViewMainVM, IDisposable
    {
        private static bool _disposed = true;

        public SmartTagsAsyncMainViewVM(UIApplication uiApp, ActionExecutor executor)
        {
            Title = "SmartTags";
            _disposed = false;
            AbsentTool.Start("SmartTags", Title);
        }

        public static bool Disposed => _disposed;

        public string Title { get; set; }

        public IEnumerable<TaskAction> CreateTaskActions() => new TaskAction[0];

        public void Dispose()
        {
            _disposed = true;
        }
    }
}
