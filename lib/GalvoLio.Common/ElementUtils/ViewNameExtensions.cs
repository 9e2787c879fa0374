using Autodesk.Revit.DB;

namespace GalvoLio.ElementUtils
{
    public static class ViewNameExtensions
    {
        /// <summary>
        /// Names the view; Revit refuses a name another view of its type holds.
        /// </summary>
        public static void SetViewName(this View view, string name)
        {
            view.Name = name;
        }

        public static string GetViewName(this View view)
        {
            return view.Name;
        }
    }
}
