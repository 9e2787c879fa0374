/*
 * Validator whose check returns true for any curve, including null, without ever reading it.
 */
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Framing.Update
{
    public class EmptyValidator : IOpeningCurveValidator
    {
        public bool IsCurveValidForFrame(Curve c)
        {
            return true;
        }
    }
}
