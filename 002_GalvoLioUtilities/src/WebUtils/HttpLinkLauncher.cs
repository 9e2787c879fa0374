using System;
using System.Diagnostics;

namespace GalvoLio.Utilities.WebUtils
{
	public static class HttpLinkLauncher
	{
		/// <summary>
		/// Opens the link with the handler the system has for it (the browser for http links);
		/// on Linux that handler is xdg-open.
		/// </summary>
		public static void OpenLink(string url)
		{
			if (Environment.OSVersion.Platform == PlatformID.Unix)
				Process.Start("xdg-open", "\"" + url + "\"");
			else
				Process.Start(new ProcessStartInfo(url) { UseShellExecute = true });
		}
	}
}
