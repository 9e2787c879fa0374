using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace GalvoLio.Utilities.FormUtils
{
	public static class AutoSizeTabControl
	{
		/// <summary>
		/// Makes the tab control just large enough for the contents of its largest page.
		/// </summary>
		public static void AutoSize(TabControl tabControl)
		{
			var needed = Size.Empty;
			foreach (TabPage page in tabControl.TabPages)
				foreach (Control control in page.Controls)
				{
					var size = control.AutoSize ? control.PreferredSize : control.Size;
					needed.Width = Math.Max(needed.Width, control.Left + size.Width + control.Margin.Right + page.Padding.Right);
					needed.Height = Math.Max(needed.Height, control.Top + size.Height + control.Margin.Bottom + page.Padding.Bottom);
				}
			var frame = tabControl.Size - tabControl.DisplayRectangle.Size;
			tabControl.Size = needed + frame;
		}

		/// <summary>
		/// Stretches the controls of every page to the page's right and bottom edges (auto-sized ones too).
		/// </summary>
		public static void StretchInnerControls(TabControl tabControl)
		{
			foreach (TabPage page in tabControl.TabPages)
				foreach (Control control in page.Controls.Cast<Control>().ToList())
				{
					control.MinimumSize = new Size(
						Math.Max(0, page.ClientSize.Width - page.Padding.Right - control.Margin.Right - control.Left),
						Math.Max(0, page.ClientSize.Height - page.Padding.Bottom - control.Margin.Bottom - control.Top));
				}
		}
	}
}
