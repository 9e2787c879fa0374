namespace GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.SmartTags
{
    /// <summary>
    /// How the elements of a view are tagged.
    /// </summary>
    public class TaggingConfiguration
    {
    }
}
