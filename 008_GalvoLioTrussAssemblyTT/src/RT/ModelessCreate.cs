using Autodesk.Revit.UI;

namespace GalvoLio.Truss.AssemblyTT.RT
{
    /// <summary>
    /// The event by which the modeless profile editor has its truss created in the Revit API context.
    /// </summary>
    public static class ModelessCreate
    {
        public static ExternalEvent ExEvent;
    }
}
