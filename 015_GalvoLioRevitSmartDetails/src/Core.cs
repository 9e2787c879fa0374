using System;
using Autodesk.Revit.UI;
using GalvoLio.Licensing;

namespace GalvoLio.Revit.SmartDetails
{
    /// <summary>
    /// The start of a SmartDetails command: its action runs only when the SmartDetails licence check passes.
    /// </summary>
    public class Core
    {
        public Func<Result> Action;

        /// <summary>
        /// A one-shot callback of the caller (the CLT menus hand in their settings paths), run before the action.
        /// </summary>
        public Action CalledFromCLT;

        public Result Result = Result.Failed;

        public void Start()
        {
            LicencingValidation.StartIfValid(StartProtected, Licenses.CheckForSmartDetailsLicense);
        }

        public void StartProtected()
        {
            CalledFromCLT?.Invoke();
            CalledFromCLT = null;
            Result = Action();
        }

        public static Result Start(Func<Result> action, Action toolSetupInjection, bool checkForLicence)
        {
            var core = new Core { Action = action, CalledFromCLT = toolSetupInjection };
            if (checkForLicence) core.Start();
            else core.StartProtected();
            return core.Result;
        }
    }
}
