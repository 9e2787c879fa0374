/*
 * An IValueConverter that ignores its value and parameter and gives a new BitmapImage of the icon
 * packed in the GalvoLio.Wpf.Controls assembly's resources on each call; ConvertBack throws, so it
 * converts one way only.
 */
using System;
using System.Globalization;
using System.Windows.Data;
using System.Windows.Media.Imaging;

namespace GalvoLio.Wpf.Controls.Converters;

/// <summary>
/// The icon of the tools' main windows, whatever the value.
/// </summary>
public class MainWindowIconProvider : IValueConverter
{
    public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
    {
        return new BitmapImage(new Uri("pack://application:,,,/GalvoLio.Wpf.Controls;component/Resources/MainWindowIcon.png", UriKind.Absolute));
    }

    public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
    {
        throw new NotSupportedException();
    }
}
