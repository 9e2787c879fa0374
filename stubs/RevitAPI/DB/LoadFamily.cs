// Stand-in for the Revit API: loading a family file into the document. A family file is written in the
// stand-in's model format (ModelFile.cs): the family named as the file, its types, and the families and types
// these name in their ElementId parameters (e.g. the framing types of a truss type's chords). A family or type
// the document already has, by name, is kept and used in place of the file's.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public partial class Document
    {
        /// <summary>False when the document already has a family of the file's name.</summary>
        public bool LoadFamily(string filename)
        {
            CheckModifiable();
            if (Elements.OfType<Family>().Any(f => f.Name == Path.GetFileNameWithoutExtension(filename)))
                return false;
            var source = Application.OpenDocumentFile(filename);
            var ids = new Dictionary<ElementId, ElementId>();
            var added = new List<Element>();
            foreach (var element in source.Elements.OrderBy(e => e is ElementType))
            {
                var existing = element is FamilySymbol symbol
                    ? Elements.OfType<FamilySymbol>().FirstOrDefault(s => s.Name == symbol.Name && s.FamilyId == ids[symbol.FamilyId])
                    : Elements.FirstOrDefault(e => e.GetType() == element.GetType() && e.Name == element.Name);
                if (existing == null)
                {
                    existing = (Element)Activator.CreateInstance(element.GetType(), true);
                    existing.CopyFrom(element);
                    AddElement(existing);
                    added.Add(existing);
                }
                ids[element.Id] = existing.Id;
            }
            foreach (var element in added)
            {
                if (element is FamilySymbol symbol)
                    symbol.FamilyId = ids[symbol.FamilyId];
                foreach (var parameter in element._parameters.Where(p => p.StorageType == StorageType.ElementId && p.HasValue))
                    parameter._value = ids.TryGetValue(parameter.AsElementId(), out var id) ? id : ElementId.InvalidElementId;
            }
            return true;
        }
    }
}
