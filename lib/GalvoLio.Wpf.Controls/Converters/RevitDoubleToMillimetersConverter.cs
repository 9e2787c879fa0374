using System;
using System.Globalization;
using System.Windows.Data;

namespace GalvoLio.Wpf.Controls.Converters;

/// <summary>
/// Shows a Revit length (in feet) in millimetres, and takes millimetres back as feet.
/// </summary>
public class RevitDoubleToMillimetersConverter : IValueConverter
{
    private const double MillimetersPerFoot = 304.8;

    public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
    {
        return System.Convert.ToDouble(value, CultureInfo.InvariantCulture) * MillimetersPerFoot;
    }

    public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
    {
        return System.Convert.ToDouble(value, CultureInfo.InvariantCulture) / MillimetersPerFoot;
    }
}
