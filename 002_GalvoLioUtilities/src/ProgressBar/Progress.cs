using System.Windows.Forms;

namespace GalvoLio.ProgressBar
{
	public static class Progress
	{
		private static Form _form;
		private static System.Windows.Forms.ProgressBar _bar;

		public static bool CancelButtonVisible { get; private set; } = true;

		public static void HideCancelButton()
		{
			CancelButtonVisible = false;
		}

		/// <summary>
		/// Shows the progress window with a bar of that many steps.
		/// </summary>
		public static void ProgressInit(int maximum)
		{
			Show();
			_bar.Style = ProgressBarStyle.Blocks;
			_bar.Maximum = maximum;
			_bar.Value = 0;
		}

		public static void ProgressNext()
		{
			if (_bar != null && _bar.Value < _bar.Maximum)
				_bar.Value++;
		}

		/// <summary>
		/// Shows the progress window with a bar that runs without an end.
		/// </summary>
		public static void ProgressMargue()
		{
			Show();
			_bar.Style = ProgressBarStyle.Marquee;
		}

		public static void Hide()
		{
			_form?.Close();
			_form = null;
			_bar = null;
		}

		private static void Show()
		{
			if (_form != null)
				return;
			_bar = new System.Windows.Forms.ProgressBar { Dock = DockStyle.Fill };
			_form = new Form { FormBorderStyle = FormBorderStyle.FixedToolWindow, StartPosition = FormStartPosition.CenterScreen, Width = 400, Height = 60, ControlBox = false, ShowInTaskbar = false, TopMost = true };
			_form.Controls.Add(_bar);
			_form.Show();
		}
	}
}
