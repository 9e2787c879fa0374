// Stand-in for the Revit API: tags of elements.
namespace Autodesk.Revit.DB
{
    public partial class IndependentTag : Element
    {
    }
}
