using System;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Revit.SmartDetails.Forms;
using Tallenex.Mui;

namespace GalvoLio.Revit.SmartDetails.Commands
{
    /// <summary>
    /// Opens the framing in the element browser with the SDManager panel, to insert details.
    /// </summary>
    [Transaction(TransactionMode.Manual)]
    public class cSmartDetailsManager : IExternalCommand
    {
        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            return Start(commandData.Application);
        }

        public Result Start(UIApplication uiApp, Action toolSetupInjection = null, bool checkForLicence = true)
        {
            return Core.Start(() => SmartDetailsModifyForm.ShowModifyDetails(false, Localization.GetString("cSmartDetailsManager", "Smart Details"), uiApp), toolSetupInjection, checkForLicence);
        }
    }

    /// <summary>
    /// Opens the framing that has details in the element browser with the SDManager panel, to update or delete them.
    /// </summary>
    [Transaction(TransactionMode.Manual)]
    public class cSmartDetailsUpdateManager : IExternalCommand
    {
        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            return Start(commandData.Application);
        }

        public Result Start(UIApplication uiApp, Action toolSetupInjection = null, bool checkForLicence = true)
        {
            return Core.Start(() => SmartDetailsModifyForm.ShowModifyDetails(true, Localization.GetString("cSmartDetailsUpdateManager", "Smart Details: update"), uiApp), toolSetupInjection, checkForLicence);
        }
    }
}
