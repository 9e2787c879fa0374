// Stand-in for the Revit API: reinforcement bars. A bar with faces in the model file is a solid bar; one without is
// drawn by its line.
namespace Autodesk.Revit.DB.Structure
{
    public partial class Rebar : Element
    {
        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Rebar;
    }

    public partial class RebarInSystem : Element
    {
        protected override BuiltInCategory DefaultCategory => BuiltInCategory.OST_Rebar;
    }
}
