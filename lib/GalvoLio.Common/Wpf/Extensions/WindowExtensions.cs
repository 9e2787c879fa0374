using System;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Interop;

namespace GalvoLio.Wpf.Extensions;

/// <summary>
/// Marks this assembly for the preloader.
/// </summary>
public class WpfStylesPreload
{
}

/// <summary>
/// The window attributes the views set through DwmSetWindowAttribute.
/// </summary>
public enum DwmWindowAttribute
{
    DWMWA_WINDOW_CORNER_PREFERENCE = 33
}

public static class WindowExtensions
{
    private const int GWL_STYLE = -16;
    private const int WS_MAXIMIZEBOX = 0x10000;
    private const int WS_MINIMIZEBOX = 0x20000;

    [DllImport("user32.dll")]
    private static extern int GetWindowLong(IntPtr hwnd, int index);

    [DllImport("user32.dll")]
    private static extern int SetWindowLong(IntPtr hwnd, int index, int value);

    public static T ForceAs<T>(this object value)
    {
        return (T)value;
    }

    /// <summary>
    /// Takes the minimize and maximize buttons off the window's title bar; call it once the window has its handle.
    /// </summary>
    public static void HideMinimizeAndMaximizeButtons(this Window window)
    {
        var hwnd = new WindowInteropHelper(window).Handle;
        SetWindowLong(hwnd, GWL_STYLE, GetWindowLong(hwnd, GWL_STYLE) & ~WS_MAXIMIZEBOX & ~WS_MINIMIZEBOX);
    }
}
