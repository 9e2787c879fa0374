using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;

namespace GalvoLio.Truss.AssemblyTT.RT.Database
{
    /// <summary>
    /// The framing types that can serve as the chords and webs of the given truss types: all types of the
    /// families their chords and webs come from.
    /// </summary>
    public class TrussTypesChordCollector
    {
        public TrussTypesChordCollector(IEnumerable<TrussType> trussTypes)
        {
            var chords = trussTypes.Where(t => t != null).Select(t => new TrussTypeChords(t)).ToList();
            TopChordTypes = TypesOfFamilies(chords.Select(c => c.TopChordType));
            BottomChordTypes = TypesOfFamilies(chords.Select(c => c.BottomChordType));
            DiagonalChordTypes = TypesOfFamilies(chords.Select(c => c.DiagonalChordType));
            VerticalChordTypes = TypesOfFamilies(chords.Select(c => c.VerticalChordType));
        }

        public List<FamilySymbol> TopChordTypes { get; }
        public List<FamilySymbol> BottomChordTypes { get; }
        public List<FamilySymbol> DiagonalChordTypes { get; }
        public List<FamilySymbol> VerticalChordTypes { get; }

        private static List<FamilySymbol> TypesOfFamilies(IEnumerable<FamilySymbol> chordTypes)
        {
            return chordTypes.Where(c => c?.Family != null)
                .GroupBy(c => c.Family.Id).Select(g => g.First().Family)
                .SelectMany(f => f.GetFamilySymbolIds().Select(id => (FamilySymbol)f.Document.GetElement(id)))
                .OrderBy(s => s.FamilyName).ThenBy(s => s.Name)
                .ToList();
        }

        /// <summary>
        /// Lists the types in the combo box (column "name" shown, column "type" holding the type) and selects the given one.
        /// </summary>
        public void SetDataSource(ComboBox comboBox, List<FamilySymbol> types, FamilySymbol selected)
        {
            var table = new DataTable();
            table.Columns.Add("name", typeof(string));
            table.Columns.Add("type", typeof(FamilySymbol));
            foreach (var type in types)
            {
                table.Rows.Add(type.FamilyName + ": " + type.Name, type);
            }
            comboBox.DisplayMember = "name";
            comboBox.DataSource = table;
            comboBox.SelectedIndex = selected == null ? -1 : types.FindIndex(t => t.Id == selected.Id);
        }
    }
}
