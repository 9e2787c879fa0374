// Stand-in for the Revit API: truss types, the types of the truss families (category Structural Trusses).
// A truss type names its chord and web profiles (framing types) in its TRUSS_FAMILY_*_STRUCTURAL_TYPE parameters.
namespace Autodesk.Revit.DB.Structure
{
    public partial class TrussType : FamilySymbol
    {
    }
}
