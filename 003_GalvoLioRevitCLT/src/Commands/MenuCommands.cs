/*
 * Revit external commands, each of which opens one floating menu. The abstract base hands the
 * Revit application and two callbacks to a Core object and starts it. One callback reports whether
 * the command's menu is closed, and the other builds the menu's view model. The base then passes
 * Core's message and result back to Revit. Each subclass supplies only the two callbacks, reading
 * its view model's static Disposed flag and constructing that model.
 */
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.CLT.UI.ViewModels;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;

namespace GalvoLio.Revit.CLT.Commands;

/// <summary>
/// A ribbon button of the CLT: it opens its floating menu.
/// </summary>
[Transaction(TransactionMode.Manual)]
public abstract class MenuCommand : IExternalCommand
{
    /// <summary>
    /// Every subclass answers from its view model's static flag, so the answer reflects whichever
    /// instance was created or disposed last.
    /// </summary>
    protected abstract bool MenuClosed();

    protected abstract IMovableMenuViewMainVM CreateMenuView(UIApplication uiApp, FramingSettingsPathsInjector framingSettingsPathsInjector);

    public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
    {
        // The callbacks are passed as delegates, so the abstract methods run only when Core
        // invokes them.
        var core = new Core.Core { UiApp = commandData.Application, MenuClosed = MenuClosed, CreateMenuView = CreateMenuView };
        core.Start();
        // The message is copied back so that Revit can show it when the result reports a failure.
        message = core.Message;
        return core.Result;
    }
}

public class cCreateFrameMainView : MenuCommand
{
    protected override bool MenuClosed() => FrameAsyncMainViewVM.Disposed;

    protected override IMovableMenuViewMainVM CreateMenuView(UIApplication uiApp, FramingSettingsPathsInjector framingSettingsPathsInjector) =>
        new FrameAsyncMainViewVM(uiApp, framingSettingsPathsInjector);
}

public class cTruss : MenuCommand
{
    protected override bool MenuClosed() => TrussViewModel.Disposed;

    protected override IMovableMenuViewMainVM CreateMenuView(UIApplication uiApp, FramingSettingsPathsInjector framingSettingsPathsInjector) =>
        new TrussViewModel(framingSettingsPathsInjector);
}

public class cElementsMainView : MenuCommand
{
    protected override bool MenuClosed() => ElementsAsyncMainViewVM.Disposed;

    protected override IMovableMenuViewMainVM CreateMenuView(UIApplication uiApp, FramingSettingsPathsInjector framingSettingsPathsInjector) =>
        new ElementsAsyncMainViewVM(uiApp, framingSettingsPathsInjector);
}

public class cFinishing : MenuCommand
{
    protected override bool MenuClosed() => FinishingViewModel.Disposed;

    protected override IMovableMenuViewMainVM CreateMenuView(UIApplication uiApp, FramingSettingsPathsInjector framingSettingsPathsInjector) =>
        new FinishingViewModel(framingSettingsPathsInjector);
}

public class cDocumentMainView : MenuCommand
{
    protected override bool MenuClosed() => DocumentAsyncMainViewVM.Disposed;

    protected override IMovableMenuViewMainVM CreateMenuView(UIApplication uiApp, FramingSettingsPathsInjector framingSettingsPathsInjector) =>
        new DocumentAsyncMainViewVM(uiApp, framingSettingsPathsInjector);
}
