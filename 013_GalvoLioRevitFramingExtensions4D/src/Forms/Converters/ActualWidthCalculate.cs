using System;
using System.Globalization;
using System.Windows.Data;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.Converters
{
    /// <summary>
    /// The width a menu item takes in a list: the list's actual width less its border and scroll bar.
    /// </summary>
    public class ActualWidthCalculate : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            return value is double width ? Math.Max(0, width - 30) : value;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
