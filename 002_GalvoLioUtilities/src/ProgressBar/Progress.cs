using System.Windows.Forms;

namespace GalvoLio.ProgressBar
{
	public static class Progress
	{
		private static Form _form;
		private static System.Windows.Forms.ProgressBar _bar;
		private static Label _status;
		private static Label _comment;
		private static Button _cancel;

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
			_status = null;
			_comment = null;
			_cancel = null;
		}

		private static void Show()
		{
			if (_form != null)
				return;
			_bar = new System.Windows.Forms.ProgressBar { Dock = DockStyle.Top, Height = 20 };
			_status = new Label { Dock = DockStyle.Top, Height = 20 };
			_comment = new Label { Dock = DockStyle.Top, Height = 20 };
			_cancel = new Button { Dock = DockStyle.Bottom, Text = "Cancel", Visible = CancelButtonVisible };
			_cancel.Click += (sender, e) => WasTerminatedByUser = true;
			_form = new Form { FormBorderStyle = FormBorderStyle.FixedToolWindow, StartPosition = FormStartPosition.CenterScreen, Width = 400, Height = 130, ControlBox = false, ShowInTaskbar = false, TopMost = true };
			_form.Controls.Add(_comment);
			_form.Controls.Add(_status);
			_form.Controls.Add(_bar);
			_form.Controls.Add(_cancel);
			_form.Show();
		}

		/// <summary>
		/// The progress window is open (also while it is hidden for a dialog).
		/// </summary>
		public static bool IsShown => _form != null;

		/// <summary>
		/// The user pressed Cancel since the window was opened.
		/// </summary>
		public static bool WasTerminatedByUser { get; private set; }

		/// <summary>
		/// Opens the progress window with the title; with resetTermination an earlier Cancel is forgotten; with marquee
		/// the bar runs without an end.
		/// </summary>
		public static void Show(string title, bool resetTermination, bool marquee)
		{
			Show(resetTermination, marquee);
			SetTitle(title);
		}

		/// <summary>
		/// Opens the progress window again, or shows it again after Hide(false).
		/// </summary>
		public static void Show(bool resetTermination, bool marquee)
		{
			if (resetTermination)
				WasTerminatedByUser = false;
			Show();
			_form.Visible = true;
			_bar.Style = marquee ? ProgressBarStyle.Marquee : ProgressBarStyle.Blocks;
			Application.DoEvents();
		}

		/// <summary>
		/// Closes the window; without close it is only hidden, to be shown again.
		/// </summary>
		public static void Hide(bool close)
		{
			if (close)
				Hide();
			else if (_form != null)
				_form.Visible = false;
		}

		public static void ShowCancelButton()
		{
			CancelButtonVisible = true;
			if (_cancel != null)
				_cancel.Visible = true;
		}

		public static void SetTitle(string title)
		{
			if (_form != null)
				_form.Text = title;
		}

		public static void SetStatus(string status)
		{
			if (_status != null)
				_status.Text = status;
			Application.DoEvents();
		}

		public static void SetComment(string comment)
		{
			if (_comment != null)
				_comment.Text = comment;
			Application.DoEvents();
		}
	}
}
