using System;
using Autodesk.Revit.UI;
using GalvoLio.Criticals.Generic.MessageHandling;
using GalvoLio.Revit.SortMark.Menu;

namespace GalvoLio.Revit.SortMark
{
    /// <summary>
    /// The add-in's start: it builds the sort-mark ribbon. A start that fails leaves its error to the
    /// commands, which show it instead of running.
    /// </summary>
    public class Package : IExternalApplication
    {
        public Result OnStartup(UIControlledApplication application)
        {
            try
            {
                CreateMenu.InitializedFromRevitStartUp = true;
                CreateMenu.Create(application);
                return Result.Succeeded;
            }
            catch (Exception exception)
            {
                GlobalErrorHandler.Errors.Add(exception.Message);
                return Result.Failed;
            }
        }

        public Result OnShutdown(UIControlledApplication application)
        {
            return Result.Succeeded;
        }
    }
}
