// Stand-in for the Revit API: the document's display units. A metric model shows lengths in millimetres, an imperial
// one in feet; values inside are in feet, as Revit keeps them.
namespace Autodesk.Revit.DB
{
    public static partial class UnitTypeId
    {
        public static ForgeTypeId Feet => new ForgeTypeId("autodesk.unit.unit:feet-1.0.1");
        public static ForgeTypeId Millimeters => new ForgeTypeId("autodesk.unit.unit:millimeters-1.0.1");
    }

    public partial class FormatOptions
    {
        private readonly ForgeTypeId _unitTypeId;
        internal FormatOptions(ForgeTypeId unitTypeId) { _unitTypeId = unitTypeId; }
        public ForgeTypeId GetUnitTypeId() => _unitTypeId;
    }

    public partial class Units
    {
        private readonly DisplayUnit _system;
        internal Units(DisplayUnit system) { _system = system; }

        /// <summary>The format of a spec; only lengths are kept in other units than the internal ones.</summary>
        public FormatOptions GetFormatOptions(ForgeTypeId specTypeId) =>
            new FormatOptions(specTypeId == SpecTypeId.Length && _system == DisplayUnit.METRIC ? UnitTypeId.Millimeters : UnitTypeId.Feet);
    }

    public partial class Document
    {
        public Units GetUnits() => new Units(DisplayUnitSystem);
    }

    public static partial class UnitUtils
    {
        public static double ConvertFromInternalUnits(double value, ForgeTypeId unitTypeId) => value * FeetIn(unitTypeId);

        public static double ConvertToInternalUnits(double value, ForgeTypeId unitTypeId) => value / FeetIn(unitTypeId);

        /// <summary>How many of the unit make a foot.</summary>
        private static double FeetIn(ForgeTypeId unitTypeId) => unitTypeId == UnitTypeId.Millimeters ? 304.8 : 1;
    }
}
