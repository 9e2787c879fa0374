using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;

namespace GalvoLio.Truss.AssemblyTT.RT
{
    /// <summary>
    /// A truss to create: its type, its level and the line it spans.
    /// </summary>
    public class TrussGenData
    {
        public Document Document;
        public TrussType TrussType;
        public Level Level;
        public XYZ Start;
        public XYZ End;

        /// <summary>
        /// Places the truss on the document in a transaction of its own.
        /// </summary>
        public FamilyInstance Go()
        {
            using (var transaction = new Transaction(Document, "Create Truss"))
            {
                transaction.Start();
                if (!TrussType.IsActive)
                {
                    TrussType.Activate();
                }
                var truss = Document.Create.NewFamilyInstance(Line.CreateBound(Start, End), TrussType, Level, StructuralType.Beam);
                transaction.Commit();
                return truss;
            }
        }
    }
}
