/*
 * Two static flags shared by all code, both false by default.
 */
namespace GalvoLio.Truss.AssemblyTT
{
    public static class GLOBAL_SETTINGS
    {
        public static bool IS_METAL = false;
        public static bool RECALCULATE_BOTTOM_CHORDS = false;
    }
}
