using System.Windows.Forms;

namespace GalvoLio.Utilities.FormUtils
{
	public static class TextRendering
	{
		/// <summary>
		/// Draws the texts of the control and of everything in it with GDI (TextRenderer), as Windows draws its own dialogs.
		/// </summary>
		public static void Set(Control control)
		{
			switch (control)
			{
				case ButtonBase button: button.UseCompatibleTextRendering = false; break;
				case Label label: label.UseCompatibleTextRendering = false; break;
				case GroupBox groupBox: groupBox.UseCompatibleTextRendering = false; break;
			}
			foreach (Control child in control.Controls)
				Set(child);
		}
	}
}
