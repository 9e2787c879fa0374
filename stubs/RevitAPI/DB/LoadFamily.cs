// Stand-in for the Revit API: loading a family from a file. The stand-in's family file is a model file (see
// ModelFile.cs) holding the family named as the file and its FamilySymbols, with the families and types these name in
// their ElementId parameters (e.g. the framing types of a truss type's chords). They get new ids in the document; a
// family or type of those the document already holds by name is used in place of the file's. A family whose name the
// document already holds is not loaded again.
using System.Collections.Generic;
using System.IO;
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
            var loaded = elements.OfType<Family>().Single(f => f.Name == Path.GetFileNameWithoutExtension(filename));
            if (Elements.OfType<Family>().Any(f => f.Name == loaded.Name))
                return false;
            var ids = new Dictionary<ElementId, ElementId>();
            var added = new List<Element>();
            foreach (var element in elements.OrderBy(e => e is ElementType))
            {
                var fileId = element.Id;
                var existing = element is FamilySymbol symbol
                    ? Elements.OfType<FamilySymbol>().FirstOrDefault(s => s.Name == symbol.Name && s.FamilyId == ids[symbol.FamilyId])
                    : Elements.FirstOrDefault(e => e.GetType() == element.GetType() && e.Name == element.Name);
                if (existing == null)
                {
                    existing = AddElement(element);
                    added.Add(element);
                }
                ids[fileId] = existing.Id;
            }
            foreach (var element in added)
            {
                if (element is FamilySymbol symbol)
                    symbol.FamilyId = ids[symbol.FamilyId];
                foreach (var parameter in element._parameters.Where(p => p.StorageType == StorageType.ElementId && p.HasValue))
                    parameter._value = ids.TryGetValue(parameter.AsElementId(), out var id) ? id : ElementId.InvalidElementId;
            }
            family = loaded;
            return true;
        }
    }
}
