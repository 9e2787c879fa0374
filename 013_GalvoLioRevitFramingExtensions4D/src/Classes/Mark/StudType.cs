using System.Text.RegularExpressions;
using Autodesk.Revit.DB.Structure;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.Config;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Mark
{
    /// <summary>
    /// The kinds of framing member.
    /// </summary>
    public enum StudType
    {
        INVALID,
        HeaderStud,
        TopSupportHeaderStud,
        KingStud,
        SillStud,
        TrimmerStud,
        TopTrimmerStud,
        BottomCripleStud,
        TopCrippleStud,
        BottomTrimmerStud,
        TopStud,
        BottomStud,
        NoggingStud,
        VerticalStud,
        WallEndFEnd
    }

    public static class StudTypeUtilities
    {
        /// <summary>
        /// The caption of a kind of member: its text "enumStudType&lt;kind&gt;" in the framing texts, else the
        /// kind's name in words.
        /// </summary>
        public static string GetEnumName(StudType studType, ConfigurationType configurationType, StructuralMaterialType materialType, string tag)
        {
            if (studType == StudType.INVALID)
                return "";
            var words = Regex.Replace(studType.ToString(), "(?<=[a-z])(?=[A-Z])", " ");
            return FramingLocalizationUtils.GetString("enumStudType" + studType, words);
        }
    }
}
