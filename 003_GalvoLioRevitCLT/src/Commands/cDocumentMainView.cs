using Autodesk.Revit.UI;
using GalvoLio.Revit.CLT.Core;
using GalvoLio.Revit.CLT.UI.ViewModels;
using GalvoLio.Revit.FramingDimensioning.Plugin.Providers;

namespace GalvoLio.Revit.CLT.Commands;

public class cDocumentMainView : MenuCommand
{
    protected override bool MenuClosed() => DocumentAsyncMainViewVM.Disposed;

    protected override IMovableMenuViewMainVM CreateMenuView(UIApplication uiApp, FramingSettingsPathsInjector framingSettingsPathsInjector) =>
        new DocumentAsyncMainViewVM(uiApp, framingSettingsPathsInjector);
}
