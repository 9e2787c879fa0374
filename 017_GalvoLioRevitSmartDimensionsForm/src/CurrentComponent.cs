namespace GalvoLio.Revit.SmartDimensions
{
    /// <summary>
    /// The SmartDimensions component of the package, with its parameters (e.g. EHelpUrl).
    /// </summary>
    internal static class CurrentComponent
    {
        public static readonly Ac.Products.Component Component = new Ac.Products.Component { Definition = new Ac.Products.Definition { Id = "SmartDimensions" } };
    }
}
