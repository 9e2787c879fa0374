using System.IO;
using GalvoLio.Utilities;

namespace GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.MultiConfig
{
    /// <summary>
    /// Gives the user's folder of sort-mark configurations; a folder that has none yet gets a copy of
    /// those the library ships.
    /// </summary>
    public class SMConfigFilesPreloader
    {
        public SMConfigFilesPreloader(string defaultLocation, string personalLocation)
        {
            DestinationDirectory = personalLocation;
            var hasConfigurations = Directory.Exists(personalLocation) && Directory.GetFiles(personalLocation, "*.xml", SearchOption.AllDirectories).Length > 0;
            if (!hasConfigurations && InputOutputUtilities.DirectoryExists(defaultLocation))
            {
                InputOutputUtilities.CreateDirectory(personalLocation);
                InputOutputUtilities.CopyDirectoryAndSubDirectories(defaultLocation, personalLocation, false, "*.xml");
            }
        }

        public string DestinationDirectory { get; }
    }
}
