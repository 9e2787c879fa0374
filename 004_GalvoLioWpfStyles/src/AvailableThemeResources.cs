/*
 * Builds the set of theme resources: one common set, plus a dictionary mapping each theme type to
 * its resources, filled with light and dark themes on construction.
 */
using GalvoLio.Wpf.Styles.Themes.Common;
using GalvoLio.Wpf.Styles.Themes.Dark;
using GalvoLio.Wpf.Styles.Themes.Light;
namespace GalvoLio.Wpf.Styles;

internal class AvailableThemeResources
{
	public IThemeResources? CommonResources { get; set; }
	public Dictionary<ThemeType, IThemeResources> ThemesResources { get; set; } = new Dictionary<ThemeType, IThemeResources>();

	public AvailableThemeResources()
	{
		CommonResources = new CommonTheme();
		// Add throws on a duplicate key, so each theme type can be registered only once.
		ThemesResources.Add(ThemeType.Light, new LightTheme());
		ThemesResources.Add(ThemeType.Dark, new DarkTheme());
	}
}
