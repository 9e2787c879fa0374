using System.Collections.Generic;
using GalvoLio.Revit.SmartDimensions.Data;

namespace GalvoLio.Revit.SmartDimensions
{
    /// <summary>
    /// The file the wall dimensioning presets are kept in.
    /// </summary>
    public static class PreselectedWallDimensioningXML
    {
        public const string xmlFileName = "PreselectedWallDimensioning.xml";
    }

    public static class Hellper
    {
        /// <summary>
        /// The filters kept under the preset's name, else the first ones.
        /// </summary>
        public static FilteringCategoriesAndName GetSelectBySettings(string name, List<FilteringCategoriesAndName> settings)
        {
            foreach (FilteringCategoriesAndName setting in settings)
            {
                if (setting.name == name)
                {
                    return setting;
                }
            }

            return settings[0];
        }
    }
}
