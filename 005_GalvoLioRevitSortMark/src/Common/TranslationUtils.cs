using Tallenex.Mui;

namespace GalvoLio.CommonControls.Resources
{
    public static class TranslationUtils
    {
        /// <summary>
        /// The localized text of the common controls' key.
        /// </summary>
        public static string GetString(string key)
        {
            return Localization.GetString(key);
        }
    }
}
