// Stand-in for the Revit API: a loaded family opened as a family document of its own (the family and its types), and a
// family document loaded into a project under its file name (its title while unsaved); a family of that name already
// in the project takes its types.
using System;
using System.IO;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public partial class Document
    {
        public Document EditFamily(Family loadedFamily)
        {
            var familyDocument = new Document(Application) { Title = loadedFamily.Name, DisplayUnitSystem = DisplayUnitSystem };
            foreach (var element in Elements.Where(e => e.Id == loadedFamily.Id || (e is FamilySymbol s && s.FamilyId == loadedFamily.Id)))
                familyDocument.Put(CopyOf(element, element.Id));
            familyDocument._nextId = _nextId;
            return familyDocument;
        }

        public Family LoadFamily(Document targetDocument)
        {
            targetDocument.CheckModifiable();
            var name = PathName != "" ? Path.GetFileNameWithoutExtension(PathName) : Title;
            var family = targetDocument.Elements.OfType<Family>().FirstOrDefault(f => f.Name == name);
            if (family == null)
            {
                family = targetDocument.AddElement((Family)CopyOf(Elements.OfType<Family>().Single(), null));
                family.Name = name;
            }
            foreach (var symbol in Elements.OfType<FamilySymbol>())
            {
                var existing = targetDocument.Elements.OfType<FamilySymbol>().FirstOrDefault(s => s.FamilyId == family.Id && s.Name == symbol.Name);
                if (existing != null)
                {
                    existing._parameters.Clear();
                    existing._parameters.AddRange(symbol._parameters.Select(p => p.CopyTo(existing)));
                    continue;
                }
                var copy = (FamilySymbol)CopyOf(symbol, null);
                copy.FamilyId = family.Id;
                targetDocument.AddElement(copy);
            }
            return family;
        }

        private static Element CopyOf(Element element, ElementId id)
        {
            var copy = (Element)Activator.CreateInstance(element.GetType(), true);
            copy.CopyFrom(element);
            copy.Id = id;
            return copy;
        }
    }
}
