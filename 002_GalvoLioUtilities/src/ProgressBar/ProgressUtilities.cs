namespace GalvoLio.ProgressBar
{
	/// <summary>
	/// The progress window of Progress, under the names some parts call it by.
	/// </summary>
	public static class ProgressUtilities
	{
		public static void Show(string caption)
		{
			Progress.Show(caption, true, false);
		}

		public static void InitCounter(int count)
		{
			Progress.ProgressInit(count);
		}

		public static void SetStatus(string status)
		{
			Progress.SetStatus(status);
		}

		public static void IncrementProgressCounter()
		{
			Progress.ProgressNext();
		}

		public static void Hide()
		{
			Progress.Hide();
		}
	}
}
