using System;

namespace GalvoLio.Wpf.Styles;

/// <summary>
/// A set of theme resources: the resource dictionary a window merges to take the theme.
/// </summary>
public interface IThemeResources
{
	Uri Source { get; }
}

public enum ThemeType
{
	Light,
	Dark
}

/// <summary>
/// The keys of the resources every theme defines.
/// </summary>
public enum ThemeResourceKey
{
	MediaColor64,
	AssemblyDetailNumberCellColor,
	SpecialTranspRows
}

/// <summary>
/// Marks this assembly for the preloader.
/// </summary>
public class WpfStylesPreload
{
}
