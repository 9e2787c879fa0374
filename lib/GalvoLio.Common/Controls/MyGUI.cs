using System.Drawing;
using System.Windows.Forms;

namespace GalvoLio.Revit.Extentions.Common.Controls
{
    public static class MyGUI
    {
        /// <summary>
        /// Places the form at the mouse pointer, kept inside the screen's working area.
        /// </summary>
        public static void SetFormLocationByMouse(this Form form)
        {
            Rectangle area = Screen.FromPoint(Cursor.Position).WorkingArea;
            int x = Cursor.Position.X - form.Width / 2;
            int y = Cursor.Position.Y - form.Height / 2;
            x = System.Math.Max(area.Left, System.Math.Min(x, area.Right - form.Width));
            y = System.Math.Max(area.Top, System.Math.Min(y, area.Bottom - form.Height));
            form.StartPosition = FormStartPosition.Manual;
            form.Location = new Point(x, y);
        }
    }
}
