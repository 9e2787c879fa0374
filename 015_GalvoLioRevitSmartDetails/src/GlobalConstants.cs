using System.Drawing;

namespace GalvoLio.Revit.SmartDetails
{
    /// <summary>
    /// The colours of the SmartDetails browser's rows by the elements' details state, and of its legend.
    /// </summary>
    public static class GlobalConstants
    {
        public static readonly Color UpToDate = Color.FromArgb(188, 245, 188);
        public static readonly Color UpToDateWithGravityPoint = Color.FromArgb(120, 210, 140);
        public static readonly Color GeometryChanged = Color.FromArgb(255, 160, 160);
        public static readonly Color NeedsUpdate = Color.FromArgb(250, 185, 126);
        public static readonly Color DeletedWTC = Color.FromArgb(200, 200, 200);
        public static readonly Color InvalidElementSchema = Color.FromArgb(190, 170, 230);
    }
}
