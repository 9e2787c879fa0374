using System;
using Autodesk.Revit.UI;

namespace Ac.AppApi.Controllers.Interfaces
{
    /// <summary>
    /// A tool that other add-ins start too: with a set-up to run first, and with or without the licence
    /// check of its own add-in.
    /// </summary>
    public interface ISmartRevitAppWithResult
    {
        Result Start(UIApplication uiApp);

        Result Start(UIApplication uiApp, Action toolSetupInjection = null, bool checkForLicence = true);
    }
}
