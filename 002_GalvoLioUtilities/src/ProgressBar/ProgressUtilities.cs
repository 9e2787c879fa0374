using System.Drawing;
using System.Windows.Forms;

namespace GalvoLio.ProgressBar
{
	/// <summary>
	/// A small window that tells what a long run is doing and how far it is.
	/// </summary>
	public static class ProgressUtilities
	{
		private static Form _form;
		private static Label _status;
		private static System.Windows.Forms.ProgressBar _bar;

		public static void Show(string caption)
		{
			if (_form == null || _form.IsDisposed)
			{
				_status = new Label { Dock = DockStyle.Top, Height = 24 };
				_bar = new System.Windows.Forms.ProgressBar { Dock = DockStyle.Top, Height = 20 };
				_form = new Form
				{
					ClientSize = new Size(360, 48),
					ControlBox = false,
					FormBorderStyle = FormBorderStyle.FixedDialog,
					ShowInTaskbar = false,
					StartPosition = FormStartPosition.CenterScreen
				};
				_form.Controls.Add(_bar);
				_form.Controls.Add(_status);
			}
			_form.Text = caption;
			_form.Show();
			Application.DoEvents();
		}

		public static void InitCounter(int count)
		{
			if (_bar != null)
			{
				_bar.Maximum = count;
				_bar.Value = 0;
			}
		}

		public static void SetStatus(string status)
		{
			if (_status != null)
			{
				_status.Text = status;
				Application.DoEvents();
			}
		}

		public static void IncrementProgressCounter()
		{
			if (_bar != null && _bar.Value < _bar.Maximum)
				_bar.Value++;
		}

		public static void Hide()
		{
			_form?.Close();
			_form = null;
		}
	}
}
