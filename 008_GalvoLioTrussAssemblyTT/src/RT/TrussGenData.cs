using System.Collections.Generic;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Structure;

namespace GalvoLio.Truss.AssemblyTT.RT
{
    /// <summary>
    /// A truss to create: its type, its level, the line it spans and its profile.
    /// </summary>
    public class TrussGenData
    {
        public Document Document;
        public TrussType TrussType;
        public Level Level;
        public XYZ Start;
        public XYZ End;

        /// <summary>
        /// The values of its profile (pitches, heel, overhangs) by the names of its parameters, in feet and radians.
        /// </summary>
        public Dictionary<string, double> Profile = new Dictionary<string, double>();

        /// <summary>
        /// Places the truss, with its profile, on the document in a transaction of its own.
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
                foreach (var value in Profile)
                {
                    truss.LookupParameter(value.Key)?.Set(value.Value);
                }
                transaction.Commit();
                return truss;
            }
        }
    }
}
