using System.IO;
using System.Windows.Media.Imaging;

namespace GalvoLio.Wpf.Controls;

public static class BitmapImageExtensions
{
    /// <summary>
    /// The image as a WinForms bitmap of 16 by 16 pixels (a window's icon).
    /// </summary>
    public static System.Drawing.Bitmap ConvertBitmapImageToBitmap16(this BitmapImage image)
    {
        using (var stream = new MemoryStream())
        {
            var encoder = new PngBitmapEncoder();
            encoder.Frames.Add(BitmapFrame.Create(image));
            encoder.Save(stream);
            using (var bitmap = new System.Drawing.Bitmap(stream))
                return new System.Drawing.Bitmap(bitmap, 16, 16);
        }
    }
}
