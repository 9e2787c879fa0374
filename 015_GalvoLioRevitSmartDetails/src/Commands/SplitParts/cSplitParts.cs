using System;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Common.Excecutors.AppDomainBasedStatic;

namespace GalvoLio.Revit.SmartDetails.Commands.SplitParts;

/// <summary>
/// Opens the split-parts configuration window. Its Apply hands its work to the modeless task executor, which
/// passes it to Revit through an external event.
/// </summary>
[Transaction(TransactionMode.Manual)]
public class cSplitParts : IExternalCommand
{
    public const string ModelessDomainName = "GalvoLio.Revit.Extentions.Modeless_Task_Executor";

    public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
    {
        return Start(commandData.Application);
    }

    public Result Start(UIApplication uiApp, Action toolSetupInjection = null, bool checkForLicence = true)
    {
        return Core.Start(() =>
        {
            SetModelessTaskExecutor();
            return TMainWindow2PartOrSheathingConfigurationShower.ShowForm(uiApp) == true ? Result.Succeeded : Result.Cancelled;
        }, toolSetupInjection, checkForLicence);
    }

    /// <summary>
    /// Registers the modeless executor: a task goes to Revit through the domain's external event.
    /// </summary>
    public static void SetModelessTaskExecutor()
    {
        TaskExecutor.SetModellesTaskExecutor(task => TaskExecutor.ExecuteTaskModalOrModlessWithExternalEvent(task, ModelessDomainName), ModelessDomainName);
    }
}
