using System.IO;
using Autodesk.Revit.DB;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.Extentions.Utilities
{
    /// <summary>
    /// The folders of the installed library, which keeps its files apart for metric and imperial models.
    /// </summary>
    public static class LibraryUtilities
    {
        /// <summary>
        /// The library folder that was installed, or the one the add-in's start set when none is given.
        /// </summary>
        public static string GetInstalledLibraryLocation(string libraryLocation)
        {
            return string.IsNullOrEmpty(libraryLocation) ? ConfigAppDomain.GetComponentLibaryPath() : libraryLocation;
        }

        /// <summary>
        /// The library's folder for the model's units; with setInAppDomain it becomes the folder that
        /// ConfigAppDomain.GetComponentLibaryPathToMetricOrImperial gives.
        /// </summary>
        public static string GetLibraryLocation(DisplayUnit displayUnit, string libraryLocation, bool setInAppDomain = false)
        {
            var unitType = displayUnit == DisplayUnit.METRIC ? "Metric" : "Imperial";
            var location = Path.Combine(libraryLocation ?? "", unitType);
            if (setInAppDomain)
            {
                ConfigAppDomain.SetComponentLibraryUnitType(unitType);
                ConfigAppDomain.SetValue("PelreLiaRevitBidExtentionsG25.LibraryPathFull", location);
            }
            return location;
        }
    }
}
