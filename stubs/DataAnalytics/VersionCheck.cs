// Stand-in for the update service: it knows of no newer build, so no update is offered here.
namespace GalvoLio.Revit.Extentions.AppVerCheckUtils
{
    public static class VersionCheck
    {
        public static bool IsUpdateRequiredForCurrentBuild(string appShortName, out string updateUrl, string packageId, int versionMinor, int versionMajor, int versionBuild)
        {
            updateUrl = "";
            return false;
        }

        public static string GetUpdateFunctionName(int componentsCount, string packageDisplayName)
        {
            return componentsCount > 1 ? "Update " + packageDisplayName + " package" : "Update " + packageDisplayName;
        }
    }
}
