/*
 * Locates the Light theme's XAML dictionary in this assembly.
 */
using System;

namespace GalvoLio.Wpf.Styles.Themes.Light;

public class LightTheme : IThemeResources
{
	public Uri Source { get; } = new Uri("pack://application:,,,/GalvoLio.Wpf.Styles;component/Themes/Light/Light.xaml");
}
