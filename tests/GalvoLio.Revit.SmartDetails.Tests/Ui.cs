using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Revit.SmartDetails.HelperClasses;
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GalvoLio.Revit.SmartDetails.Tests
{
    /// <summary>
    /// The sample model, a fresh details configuration repository, and the windows a test has to answer.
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

        /// <summary>
        /// Runs action, which shows a window of type T, and calls answer on the window once it shows (answer may
        /// open and answer windows of its own).
        /// </summary>
        public static void Answer<T>(Action action, Action<T> answer) where T : Form
        {
            bool done = false;
            Exception failure = null;
            using (var timer = new Timer { Interval = 50 })
            {
                timer.Tick += (sender, e) =>
                {
                    T form = Application.OpenForms.OfType<T>().FirstOrDefault(x => x.Visible);
                    if (form == null || done)
                        return;
                    done = true;
                    timer.Stop();
                    try
                    {
                        answer(form);
                    }
                    catch (Exception ex)
                    {
                        failure = ex;
                        form.Close();
                    }
                };
                timer.Start();
                action();
            }
            if (failure != null)
                System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw();
            Assert.True(done, typeof(T).Name + " was not shown");
        }
    }
}
