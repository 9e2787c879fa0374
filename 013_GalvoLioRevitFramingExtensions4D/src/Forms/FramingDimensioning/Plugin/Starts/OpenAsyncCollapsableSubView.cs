using System;
using System.Windows;
using Autodesk.Revit.UI;
using GalvoLio.Common.Excecutors.Implementations;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;
using GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.ViewModels;
using GalvoLio.Revit.FramingExtensions4D.Forms.FramingDimensioning.UI.Views;

namespace GalvoLio.Revit.FramingDimensioning.Plugin.Starts
{
    /// <summary>
    /// Opens floating menus in collapsible tool windows; a menu's buttons run their tools on the model through one
    /// external event, and the menu is disposed when its window closes.
    /// </summary>
    public class OpenAsyncCollapsableSubView
    {
        private readonly ActionExecutor _executor;
        private readonly object _owner;

        public OpenAsyncCollapsableSubView(UIApplication uiApp, object owner = null)
        {
            _executor = new ActionExecutor(uiApp);
            _owner = owner;
        }

        public ActionExecutor GetExecutor()
        {
            return _executor;
        }

        public void Start(UIApplication uiApp, IMovableMenuViewMainVM viewModel, bool startCollapsed, double left = 0d)
        {
            var view = new CollapsableAsyncMainView(new AsyncMainViewModel(viewModel.CreateTaskActions(), _executor.Execute), viewModel.Title);
            view.Owner = _owner as Window;
            if (left > 0d)
                view.Left = left;
            if (startCollapsed)
                view.SetStartAsCollapsed();
            view.Closed += (sender, e) => (viewModel as IDisposable)?.Dispose();
            view.Show();
        }
    }
}
