/*
 * Reads the four framing types that a truss type references through its built-in chord and web
 * parameters. It then reports their "b" and "h" parameters as a TrussTypeInfo. A missing truss
 * type, parameter or element leaves the type null and its sizes 0.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;
using GalvoLio.Truss.AssemblyTT.RT.TrussData;

namespace GalvoLio.Truss.AssemblyTT.RT.Database
{
    /// <summary>
    /// The chord and web profiles (framing types) of a truss type.
    /// </summary>
    public class TrussTypeChords
    {
        public TrussTypeChords(TrussType trussType)
        {
            TrussType = trussType;
            // With a null truss type all four types stay null, and GetInfo then returns all sizes
            // as 0.
            if (trussType != null)
            {
                TopChordType = ChordType(trussType, BuiltInParameter.TRUSS_FAMILY_TOP_CHORD_STRUCTURAL_TYPE);
                BottomChordType = ChordType(trussType, BuiltInParameter.TRUSS_FAMILY_BOTTOM_CHORD_STRUCTURAL_TYPE);
                DiagonalChordType = ChordType(trussType, BuiltInParameter.TRUSS_FAMILY_DIAG_WEB_STRUCTURAL_TYPE);
                VerticalChordType = ChordType(trussType, BuiltInParameter.TRUSS_FAMILY_VERT_WEB_STRUCTURAL_TYPE);
            }
        }

        public TrussType TrussType { get; set; }
        public FamilySymbol TopChordType { get; set; }
        public FamilySymbol BottomChordType { get; set; }
        public FamilySymbol DiagonalChordType { get; set; }
        public FamilySymbol VerticalChordType { get; set; }

        /// <summary>
        /// The sizes of the profiles (their "b" and "h"); the truss is as thick as its top chord.
        /// </summary>
        public TrussTypeInfo GetInfo()
        {
            // Only sizes are filled; the four angle fields keep their default of 0.
            return new TrussTypeInfo
            {
                b = Size(TopChordType, "b"),
                TopChordB = Size(TopChordType, "b"),
                TopChordH = Size(TopChordType, "h"),
                BottomChordB = Size(BottomChordType, "b"),
                BottomChordH = Size(BottomChordType, "h"),
                DiagonalWebB = Size(DiagonalChordType, "b"),
                DiagonalWebH = Size(DiagonalChordType, "h"),
                VerticalWebB = Size(VerticalChordType, "b"),
                VerticalWebH = Size(VerticalChordType, "h")
            };
        }

        private static FamilySymbol ChordType(TrussType trussType, BuiltInParameter parameter)
        {
            // The "as" cast gives null when the referenced element is not a FamilySymbol.
            return trussType.Document.GetElement(trussType.get_Parameter(parameter)?.AsElementId()) as FamilySymbol;
        }

        private static double Size(FamilySymbol chordType, string name)
        {
            // AsDouble gives Revit's internal units, feet for lengths, which is what TrussTypeInfo
            // expects.
            return chordType?.LookupParameter(name)?.AsDouble() ?? 0;
        }
    }
}
