namespace GalvoLio.Wpf.Controls.CustomControls.ToolTips;

/// <summary>
/// The tooltip of a menu button: a title over its text.
/// </summary>
public class CustomTooltip
{
    public CustomTooltip(string title, string text)
    {
        Title = title;
        Text = text;
    }

    public string Title { get; }

    public string Text { get; }
}
