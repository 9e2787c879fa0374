using System.Diagnostics;

namespace GalvoLio.Utilities.WebUtils
{
	public static class HttpLinkLauncher
	{
		/// <summary>
		/// Opens the link with the handler the system has for it (the browser for http links).
		/// </summary>
		public static void OpenLink(string url)
		{
			Process.Start(new ProcessStartInfo(url) { UseShellExecute = true });
		}
	}
}
