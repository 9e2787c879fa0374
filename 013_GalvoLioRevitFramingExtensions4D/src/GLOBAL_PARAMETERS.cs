using System.IO;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.FramingExtensions4D
{
    /// <summary>
    /// The shared parameters the assembly tools read, and where their configurations are kept.
    /// </summary>
    public static class GLOBAL_PARAMETERS
    {
        /// <summary>
        /// A member with this Yes/No parameter on is left out of its assembly.
        /// </summary>
        public const string EXCLUDE_FROM_ASSEMBLY_IF_PARAMETER_TRUE = "Exclude From Assembly";

        /// <summary>
        /// An element with this Yes/No parameter on is built in place, not in the workshop.
        /// </summary>
        public const string BUILD_IN_PLACE = "Build In Place";

        public const string WorkshopDrawingConfigurationFileName = "WorkshopDrawingConfiguration.xml";

        /// <summary>
        /// The tool's folder of shop-drawing and dimensioning settings.
        /// </summary>
        public static string GetRootFolderOfWorkshopAndDimensioning()
        {
            return ApplicationData.GetFolderInApplicationDataAndToolFolder("Workshop");
        }

        /// <summary>
        /// The file of the shop-drawing configurations; on first use it starts as the component library's one.
        /// </summary>
        public static string GetWorkshopDrawingConfigurationPath()
        {
            var path = Path.Combine(GetRootFolderOfWorkshopAndDimensioning(), WorkshopDrawingConfigurationFileName);
            var libraryFile = Path.Combine(ConfigAppDomain.GetComponentLibaryPathToMetricOrImperial(), WorkshopDrawingConfigurationFileName);
            if (!File.Exists(path) && File.Exists(libraryFile))
                File.Copy(libraryFile, path);
            return path;
        }
    }
}
