// Stand-in for the tools of products whose code is not part of this build: a tool says so and fails.
using Autodesk.Revit.UI;

namespace GalvoLio.Revit
{
    internal static class AbsentTool
    {
        public static Result Start(string product, string tool)
        {
            TaskDialog.Show(product, tool + " is a tool of " + product + ", which is not part of this build.");
            return Result.Failed;
        }
    }
}
