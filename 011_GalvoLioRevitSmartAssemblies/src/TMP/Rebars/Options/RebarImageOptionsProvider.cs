/*
 * Reads and writes ImageGeneratorOptions as XML in RebarImageConfiguration.xml under the
 * workshop-and-dimensioning root folder, or under its Assemblies subfolder when the app domain
 * check passes. Get returns fresh default options when nothing usable is deserialized, so callers
 * never receive null, and Persist writes to the same path.
 */
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.WorkshopDrawings.Image;
using GalvoLio.Utilities.AppDomainUtils;
using System.IO;

namespace GalvoLio.Revit.SmartAssemblies.TMP.Rebars.Options
{
    public class RebarImageOptionsProvider
    {
        private readonly string _path;

        public RebarImageOptionsProvider()
        {
            _path = GLOBAL_PARAMETERS.GetRootFolderOfWorkshopAndDimensioning();
            // The folder is fixed at construction, so Get and Persist on one instance use the same
            // file.
            if (ConfigAppDomain.IsWoodFramingCltOrSmartDocumentation())
            {
                _path = Path.Combine(_path, "Assemblies");
            }
        }

        public ImageGeneratorOptions Get()
        {
            var options =
                ApplicationData.DeserializeXmlFromPath(typeof(ImageGeneratorOptions), GetFullPath(), false) as
                    ImageGeneratorOptions;
            // The as cast also yields null when the deserialized object is not an
            // ImageGeneratorOptions.
            if (options is null)
            {
                options = new ImageGeneratorOptions();
            }

            return options;
        }

        public void Persist(ImageGeneratorOptions options)
        {
            ApplicationData.SerializeXmlWithPath(options, GetFullPath());
        }

        private string GetFullPath()
        {
            string file = "RebarImageConfiguration.xml";
            return Path.Combine(_path, file);
        }
    }
}
