using System.IO;
using Tallenex.Mui;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Utils
{
    /// <summary>
    /// The framing tools' texts, from this assembly's Localization set.
    /// </summary>
    public static class FramingLocalizationUtils
    {
        public static string GetString(string code, string defaultValue)
        {
            return Localization.GetString(typeof(FramingLocalizationUtils).Assembly, code, defaultValue);
        }
    }

    /// <summary>
    /// The name of an image drawn in the current language: "name_&lt;language&gt;.png", the name itself in English.
    /// </summary>
    public static class LocalizedFileNameProvider
    {
        public static string GetLocalizedFileName(string fileName)
        {
            if (Localization.Language == "en")
                return fileName;
            return Path.GetFileNameWithoutExtension(fileName) + "_" + Localization.Language + Path.GetExtension(fileName);
        }
    }
}
