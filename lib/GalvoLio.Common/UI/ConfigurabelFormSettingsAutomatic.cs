using System.Drawing;
using System.Windows.Forms;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Common.UI
{
    /// <summary>
    /// Keeps a form's place and size in a settings file between its showings.
    /// </summary>
    public static class ConfigurabelFormSettingsAutomatic
    {
        public class FormSettings
        {
            public int Left { get; set; }
            public int Top { get; set; }
            public int Width { get; set; }
            public int Height { get; set; }
            public FormWindowState WindowState { get; set; }
        }

        /// <summary>
        /// Gives the form the place and size kept in the file, and keeps them there when it closes.
        /// </summary>
        public static void BindFormSettingsToFile(Form form, string fileName)
        {
            if (ApplicationData.DeserializeXml(typeof(FormSettings), fileName) is FormSettings settings && settings.Width > 0 && settings.Height > 0)
            {
                form.StartPosition = FormStartPosition.Manual;
                form.Bounds = new Rectangle(settings.Left, settings.Top, settings.Width, settings.Height);
                form.WindowState = settings.WindowState == FormWindowState.Maximized ? FormWindowState.Maximized : FormWindowState.Normal;
            }
            form.FormClosing += (sender, e) =>
            {
                Rectangle bounds = form.WindowState == FormWindowState.Normal ? form.Bounds : form.RestoreBounds;
                ApplicationData.SerializeXml(new FormSettings
                {
                    Left = bounds.Left,
                    Top = bounds.Top,
                    Width = bounds.Width,
                    Height = bounds.Height,
                    WindowState = form.WindowState
                }, fileName);
            };
        }
    }
}
