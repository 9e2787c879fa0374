using Autodesk.Revit.DB;

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser
{
    /// <summary>
    /// The settings of the running dimensioning: the configuration's kind and the ways cuts are parsed.
    /// </summary>
    public static class GLOBAL_DIMENSION_SETTINGS
    {
        /// <summary>
        /// The configuration is one of the T4R configurations (their names start with "T4R"): rebars modelled as
        /// generic-model families are checked before an assembly is made.
        /// </summary>
        public static bool CurrentConfigIsT4R { get; private set; }

        public static bool CheckParameters = true;
        public static bool CUT_CHANGES_02_26 = true;
        public static bool STANDART_CUT_AND_FROM_TWO_FACES = true;
        public static bool INCLUDE_ONLY_PLANARFACES_IN_CUTS = true;
        public static bool TRY_TO_FIX_TEXNOTE_WIDTH_2015BUG = false;

        public static void SetCurrentConfigurationT4R(string configurationName)
        {
            CurrentConfigIsT4R = configurationName != null && configurationName.StartsWith("T4R");
        }

        /// <summary>
        /// Walls and floors: their assemblies are flipped when their front view is.
        /// </summary>
        public static bool UseFrontViewFliping(Element mainElement)
        {
            return mainElement is Wall || mainElement is Floor;
        }
    }
}
