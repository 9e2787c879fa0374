using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Common
{
    public static class Utility
    {
        /// <summary>
        /// Opens the help page of the add-in that runs.
        /// </summary>
        public static void GetHelp()
        {
            ConfigAppDomain.ShowHelp();
        }
    }
}
