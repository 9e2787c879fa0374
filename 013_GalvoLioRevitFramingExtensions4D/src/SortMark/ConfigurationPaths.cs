using System.IO;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Utils
{
    public static class FramingConfigurationPathConfigUtils
    {
        /// <summary>
        /// The folder the wood-framing tools keep their settings in: the sub-product's folder in the
        /// user's application data.
        /// </summary>
        public static string GetPathSettings()
        {
            return ApplicationData.GetApplicationDataAndToolFolder();
        }
    }
}

namespace GalvoLio.Revit.FramingExtensions4D.Forms.SmartDetails.Controllers
{
    public class DetailsConfigurationManagerBase
    {
        /// <summary>
        /// The folder SmartDetails keeps its configurations in.
        /// </summary>
        public static string GetNewConfigurationPathOfSmartDetails()
        {
            return Path.Combine(ApplicationData.GetApplicationDataAndToolFolder(), "Configurations");
        }
    }
}
