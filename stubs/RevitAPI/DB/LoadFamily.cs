// Stand-in for the Revit API: loading a family from a file. The stand-in's family file is a model file (see
// ModelFile.cs) holding one Family and its FamilySymbols; they get new ids in the document. A family whose name the
// document already holds is not loaded again.
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace Autodesk.Revit.DB
{
    public partial class Document
    {
        public bool LoadFamily(string filename, out Family family)
        {
            CheckModifiable();
            family = null;
            var elements = XElement.Load(filename).Elements("element").Select(ModelFile.ReadElement).ToList();
            var loaded = elements.OfType<Family>().Single();
            if (Elements.OfType<Family>().Any(f => f.Name == loaded.Name))
                return false;
            var fileId = loaded.Id;
            family = AddElement(loaded);
            foreach (var symbol in elements.OfType<FamilySymbol>().Where(s => s.FamilyId == fileId))
            {
                symbol.FamilyId = family.Id;
                AddElement(symbol);
            }
            return true;
        }
    }
}
