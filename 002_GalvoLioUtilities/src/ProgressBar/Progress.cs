namespace GalvoLio.ProgressBar
{
	public static class Progress
	{
		public static bool CancelButtonVisible { get; private set; } = true;

		public static void HideCancelButton()
		{
			CancelButtonVisible = false;
		}
	}
}
