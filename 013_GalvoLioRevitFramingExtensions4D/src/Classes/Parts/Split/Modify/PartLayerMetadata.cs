namespace GalvoLio.Revit.FramingExtensions4D.Classes.Parts.Split.Modify
{
    /// <summary>
    /// The layer of a host whose parts a configuration is modified for.
    /// </summary>
    public class PartLayerMetadata
    {
    }
}
