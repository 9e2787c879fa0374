using System.Windows.Controls;

namespace GalvoLio.Wpf.Styles.CustomTemplates.IconButtons;

/// <summary>
/// The button beside a path box that opens a file browser.
/// </summary>
public class BrowseIconButton : Button
{
	public BrowseIconButton()
	{
		Content = "...";
	}
}
