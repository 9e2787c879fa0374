using System.Windows.Forms;

namespace GalvoLio.Utilities.FormUtils
{
	public static class AutoFocusControl
	{
		/// <summary>
		/// Gives the control the focus each time its form or user control is shown, so Enter presses it.
		/// </summary>
		public static void Bind(Control container, Control control)
		{
			container.VisibleChanged += (sender, e) =>
			{
				if (container.Visible)
					control.Select();
			};
		}
	}
}
