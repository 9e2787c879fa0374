/*
 * Registers the CLT ribbon panel when Revit starts up.
 */
using Autodesk.Revit.UI;
using GalvoLio.Revit.CLT.Menu;

namespace GalvoLio.Revit.CLT;

/// <summary>
/// The CLT add-in: its ribbon panel.
/// </summary>
public class StartUp : IExternalApplication
{
    public Result OnStartup(UIControlledApplication application)
    {
        CreateMenu.Create(application);
        return Result.Succeeded;
    }

    /// <summary>
    /// Nothing is released on shutdown; the panel stays until the session ends.
    /// </summary>
    public Result OnShutdown(UIControlledApplication application)
    {
        return Result.Succeeded;
    }
}
