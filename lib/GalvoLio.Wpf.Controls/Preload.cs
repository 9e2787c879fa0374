namespace GalvoLio.Wpf.Controls;

/// <summary>
/// Marks this assembly for the preloader.
/// </summary>
public class Preload
{
}
