// Stand-in for the Revit API: what every structural framing beam has besides its family's parameters.
using System.Linq;
using Autodesk.Revit.DB.Structure;

namespace Autodesk.Revit.DB.Structure
{
    public enum ZJustification { Top = 0, Center = 1, Origin = 2, Bottom = 3 }
}

namespace Autodesk.Revit.DB
{
    public partial class FamilyInstance
    {
        /// <summary>The beam's "z Justification" (which of its faces lies on its location line) and its "Cross-Section Rotation".</summary>
        internal void AddFramingParameters()
        {
            if (!_parameters.Any(p => p.BuiltInParameter == BuiltInParameter.Z_JUSTIFICATION))
                AddParameter("z Justification", StorageType.Integer, (int)ZJustification.Top, BuiltInParameter.Z_JUSTIFICATION);
            if (!_parameters.Any(p => p.BuiltInParameter == BuiltInParameter.STRUCTURAL_BEND_DIR_ANGLE))
                AddParameter("Cross-Section Rotation", StorageType.Double, 0.0, BuiltInParameter.STRUCTURAL_BEND_DIR_ANGLE);
        }
    }
}
