using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.SmartSheets.Commands;

/// <summary>
/// Manage sheets: the sheets of the model in the sheet manager.
/// </summary>
[Transaction(TransactionMode.Manual)]
public class ManageSheets : IExternalCommand
{
    public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
    {
        return Run(commandData.Application, Core.Core.ActionManageSheets, ref message);
    }

    internal static Result Run(UIApplication uiApp, string action, ref string message)
    {
        var core = new Core.Core { uiApp = uiApp, message = message, action = action };
        core.Start();
        message = core.message;
        return core.Result;
    }
}

/// <summary>
/// Manage viewports: the viewports of the model in the viewport manager.
/// </summary>
[Transaction(TransactionMode.Manual)]
public class ManageViewports : IExternalCommand
{
    public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
    {
        return ManageSheets.Run(commandData.Application, Core.Core.ActionManageViewports, ref message);
    }
}

/// <summary>
/// Create dependent views (miCreateDependent).
/// </summary>
[Transaction(TransactionMode.Manual)]
public class CreateDependentViews : IExternalCommand
{
    public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
    {
        return ManageSheets.Run(commandData.Application, Core.Core.ActionCreateDependentViews, ref message);
    }
}
