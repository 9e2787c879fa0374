/*
 * Opens the sample model in a new application after deleting the saved details configurations, so
 * each test starts without configurations an earlier test saved; Get fetches an element by its
 * numeric id.
 */
using System.IO;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Revit.SmartDetails.HelperClasses;
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GalvoLio.Revit.SmartDetails.Tests
{
    /// <summary>
    /// The sample model and a fresh details configuration repository.
    /// </summary>
    internal static class Ui
    {
        public static UIApplication OpenSample()
        {
            File.Delete(Path.Combine(ApplicationData.GetApplicationDataAndToolFolder(), SmartDetailsConfigurationRepository.FileName_Configurations));
            var uiApp = new UIApplication(new Autodesk.Revit.ApplicationServices.Application());
            uiApp.OpenAndActivateDocument("SmartDetails.xml");
            return uiApp;
        }

        public static Element Get(this Document document, long id) => document.GetElement(new ElementId(id));
    }
}
