/*
 * Locates the Common theme's XAML dictionary as a pack URI.
 */
using System;

namespace GalvoLio.Wpf.Styles.Themes.Common;

public class CommonTheme : IThemeResources
{
	public Uri Source { get; } = new Uri("pack://application:,,,/GalvoLio.Wpf.Styles;component/Themes/Common/Common.xaml");
}
