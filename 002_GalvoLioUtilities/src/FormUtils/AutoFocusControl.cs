using System.Windows.Forms;

namespace GalvoLio.Utilities.FormUtils
{
	public static class AutoFocusControl
	{
		/// <summary>
		/// Gives the control the focus each time the form is shown, so Enter presses it.
		/// </summary>
		public static void Bind(Form form, Control control)
		{
			form.Shown += (sender, e) => control.Focus();
		}
	}
}
