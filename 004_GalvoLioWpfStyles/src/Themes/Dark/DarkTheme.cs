/*
 * Locates the Dark theme's XAML dictionary in this assembly.
 */
using System;

namespace GalvoLio.Wpf.Styles.Themes.Dark;

public class DarkTheme : IThemeResources
{
	public Uri Source { get; } = new Uri("pack://application:,,,/GalvoLio.Wpf.Styles;component/Themes/Dark/Dark.xaml");
}
