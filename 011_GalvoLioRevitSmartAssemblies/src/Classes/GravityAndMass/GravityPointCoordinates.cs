/*
 * Finds the gravity point family instance among the assembly's members and stores its position as
 * three assembly parameters. SetCoordinateParameters does all the work, using the assembly given
 * to the constructor.
 */
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions.GravityPoint;

namespace GalvoLio.Revit.SmartAssemblies.Classes.GravityAndMass
{
    /// <summary>
    /// Writes where the assembly's gravity point is, in the assembly's own axes from its origin, into the assembly's
    /// Gravity Point X, Y and Z parameters.
    /// </summary>
    public class GravityPointCoordinates
    {
        public const string ParameterX = "Gravity Point X";
        public const string ParameterY = "Gravity Point Y";
        public const string ParameterZ = "Gravity Point Z";

        private readonly AssemblyInstance _assembly;
        private readonly Element _mainElement;

        public GravityPointCoordinates(AssemblyInstance assembly, Element mainElement)
        {
            _assembly = assembly;
            _mainElement = mainElement;
        }

        public void SetCoordinateParameters()
        {
            // The gravity point is found by its family name, and only the first match is used.
            var gravityPoint = AssemblyUtils.GetMembers(_assembly).OfType<FamilyInstance>()
                .FirstOrDefault(x => x.Symbol?.Family?.Name == GravityPointManager.GravityPointFamilyName);
            // If there is no gravity point, or it is not placed by a point, the parameters are
            // left unchanged.
            if (!(gravityPoint?.Location is LocationPoint point))
                return;
            // The inverse transform gives coordinates relative to the assembly. For example, an
            // unrotated assembly at (10,0,0) and a point at (12,1,0) give (2,1,0).
            var local = _assembly.GetTransform().Inverse.OfPoint(point.Point);
            _assembly.SetParameterValue(ParameterX, local.X);
            _assembly.SetParameterValue(ParameterY, local.Y);
            _assembly.SetParameterValue(ParameterZ, local.Z);
        }
    }
}
