using System.Windows.Forms;

namespace GalvoLio.Utilities
{
	public static class FormUtils
	{
		public static class TextRendering
		{
			/// <summary>
			/// Draws the texts of the control and all its children with GDI+ as the designer laid them out.
			/// </summary>
			public static void Set(Control control)
			{
				switch (control)
				{
					case ButtonBase button: button.UseCompatibleTextRendering = true; break;
					case Label label: label.UseCompatibleTextRendering = true; break;
					case GroupBox group: group.UseCompatibleTextRendering = true; break;
				}
				foreach (Control child in control.Controls)
					Set(child);
			}
		}

		public static class AutoFocusControl
		{
			/// <summary>
			/// Gives the focus to the control each time its container is shown.
			/// </summary>
			public static void Bind(Control container, Control control)
			{
				container.VisibleChanged += (s, e) =>
				{
					if (container.Visible)
						control.Select();
				};
			}
		}
	}
}
