/*
 * Turns each SmartAssemblies key into its text by looking up the key's name with
 * FramingLocalizationUtils.
 */
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;

namespace GalvoLio.Revit.FramingExtensions4D.Resources.ML
{
    /// <summary>
    /// The keys of the SmartAssemblies texts.
    /// </summary>
    public enum SmartAssemblies
    {
        warnSettingAssemblyViewNameFailed
    }

    public static class SmartAssembliesML
    {
        public static string GetString(SmartAssemblies key)
        {
            // Renaming a key changes the name looked up.
            return FramingLocalizationUtils.GetString(key.ToString(), key.ToString());
        }
    }
}
