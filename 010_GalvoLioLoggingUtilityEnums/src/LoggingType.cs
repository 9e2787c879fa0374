/*
 * Enumerates log entry kinds, each carrying a Description attribute with its display label.
 */
using System.ComponentModel;

namespace GalvoLio.LoggingUtility.Enums
{
    public enum LoggingType
    {
        /// <summary>
        /// As the first member, Empty is the enum's default zero value.
        /// </summary>
        [Description("EMPTY")]
        Empty,

        [Description("DEBUG")]
        Debug,

        [Description("ERROR")]
        Error,

        [Description("SOFT ERROR")]
        SoftError,

        [Description("HARD ERROR")]
        HardError,
    }
}
