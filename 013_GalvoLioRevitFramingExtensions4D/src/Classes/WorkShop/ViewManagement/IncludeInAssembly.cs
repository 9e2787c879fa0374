namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ViewManagement
{
    public class IncludeInAssembly
    {
        /// <summary>
        /// Which elements an assembly takes with its main element: only the main element, also the elements it
        /// hosts, or also the elements it hosts and the elements joined to it.
        /// </summary>
        public enum IncludeInAssemblyType
        {
            MainElement,
            MainAndHosted,
            MainHostedAndJoined
        }
    }
}
