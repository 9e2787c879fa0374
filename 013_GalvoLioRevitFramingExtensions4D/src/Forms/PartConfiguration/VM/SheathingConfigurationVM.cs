namespace GalvoLio.Revit.FramingExtensions4D.Forms.PartConfiguration.VM
{
    /// <summary>
    /// The settings of a sheathing configuration, which its tabs refresh their images from.
    /// </summary>
    public class SheathingConfigurationVM
    {
    }
}
