using Autodesk.Revit.DB;

namespace GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories
{
    /// <summary>
    /// The parameters of a document that dimension texts may show.
    /// </summary>
    public interface ISmartDimensionsAvailableParameterFilters
    {
    }

    public class SmartDimensionsAvailableParametersProvider : ISmartDimensionsAvailableParameterFilters
    {
        public static ISmartDimensionsAvailableParameterFilters Create(Document document)
        {
            return new SmartDimensionsAvailableParametersProvider();
        }
    }
}
