using System;
using System.Linq;
using System.Windows.Forms;

namespace GalvoLio.Utilities
{
	public static class GuiControlUtils
	{
		/// <summary>
		/// Widens the drop-down list (not the box) so its longest item shows in full.
		/// </summary>
		public static void SetDropDownWidthByLongestText(this ComboBox comboBox)
		{
			var longest = comboBox.Items.Cast<object>()
				.Select(item => TextRenderer.MeasureText(comboBox.GetItemText(item), comboBox.Font).Width)
				.DefaultIfEmpty(0).Max();
			comboBox.DropDownWidth = Math.Max(comboBox.Width, longest + SystemInformation.VerticalScrollBarWidth);
		}
	}
}
