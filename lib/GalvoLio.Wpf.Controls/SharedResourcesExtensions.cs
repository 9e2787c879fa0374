using System.Collections.Generic;
using System.Drawing;
using GalvoLio.Wpf.Styles;

namespace GalvoLio.Wpf.Controls;

/// <summary>
/// The colours of the theme's keys for WinForms windows: the light theme's, as plain colours (no WPF type, so that
/// the WinForms windows need no WPF to run).
/// </summary>
public static class SharedResourcesExtensions
{
    private static readonly Dictionary<ThemeResourceKey, Color> Colors = new Dictionary<ThemeResourceKey, Color>
    {
        { ThemeResourceKey.MediaColor64, Color.FromArgb(0xD0, 0xD0, 0xD0) },
        { ThemeResourceKey.AssemblyDetailNumberCellColor, Color.FromArgb(0xD0, 0xD0, 0xD0) },
        { ThemeResourceKey.SpecialTranspRows, Color.FromArgb(0xF0, 0xF0, 0xF0) }
    };

    public static Color GetColor(ThemeResourceKey key)
    {
        return Colors[key];
    }
}
