namespace GalvoLio.Revit.SmartAssemblies
{
    /// <summary>
    /// The SmartAssemblies component as it is installed: its package and the package's language.
    /// </summary>
    internal static class CurrentComponent
    {
        public static readonly Ac.Products.InstalledComponent InstalledComponent = new Ac.Products.InstalledComponent();
    }
}
