using System;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.SmartAssemblies.Commands
{
    /// <summary>
    /// A SmartAssemblies command: it runs its action in Core behind the licence check, or without the check when
    /// another tool that has checked its own licence starts it (as the CLT tools do).
    /// </summary>
    [Transaction(TransactionMode.Manual)]
    public abstract class SmartAssembliesCommand : IExternalCommand
    {
        protected abstract string Action { get; }

        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            return Start(commandData.Application);
        }

        public Result Start(UIApplication uiApp, Action toolSetupInjection = null, bool checkForLicence = true)
        {
            var core = new Core.Core { UiApp = uiApp, Action = Action, CalledFromCLT = toolSetupInjection };
            if (checkForLicence) core.Start();
            else core.StartProtected();
            return core.Result;
        }
    }

    /// <summary>
    /// Create assemblies: the elements of the selected element's category, with the assembly panel.
    /// </summary>
    public class cCreateAssembly : SmartAssembliesCommand
    {
        protected override string Action => Core.Core.ActionCreateAssembly;
    }

    /// <summary>
    /// Modify / update assemblies: the assemblies of the model, with the assembly panel.
    /// </summary>
    public class cUpdateAssembly : SmartAssembliesCommand
    {
        protected override string Action => Core.Core.ActionUpdateAssembly;
    }

    /// <summary>
    /// Disassemble the selected assemblies.
    /// </summary>
    public class cDissasemble : SmartAssembliesCommand
    {
        protected override string Action => Core.Core.ActionDissasemble;
    }

    /// <summary>
    /// The Show Assemblies menu window.
    /// </summary>
    public class cShowAssemblies : SmartAssembliesCommand
    {
        protected override string Action => Core.Core.ActionShowAssemblies;
    }

    /// <summary>
    /// Partial update of the selected assemblies.
    /// </summary>
    public class cPartialUpdateAssembly : SmartAssembliesCommand
    {
        protected override string Action => Core.Core.ActionPartialUpdate;
    }

    /// <summary>
    /// The options of the rebar images placed in assembly views.
    /// </summary>
    public class cRebarImagesOptions : SmartAssembliesCommand
    {
        protected override string Action => Core.Core.ActionRebarImagesOptions;
    }
}
