// Stand-in for the Revit API: assemblies. An element names its assembly in the model file:
//   <element id="70" class="AssemblyInstance" name="A1"/>
//   <element id="50" class="FamilyInstance" ... assemblyInstance="70"/>
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public partial class AssemblyInstance : Element
    {
        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Assemblies;

        public ICollection<ElementId> GetMemberIds() =>
            Document.Elements.Where(e => e.AssemblyInstanceId == Id).Select(e => e.Id).ToList();
    }

    public partial class Element
    {
        public ElementId AssemblyInstanceId { get; internal set; } = ElementId.InvalidElementId;
    }
}
