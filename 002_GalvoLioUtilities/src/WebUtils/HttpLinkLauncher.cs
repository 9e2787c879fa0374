using System;
using System.Diagnostics;

namespace GalvoLio.Utilities.WebUtils
{
	public static class HttpLinkLauncher
	{
		/// <summary>
		/// Opens the link with the handler the system has for it (the browser for http links): the shell on Windows,
		/// xdg-open elsewhere (Mono's shell execute does not hand links to it).
		/// </summary>
		public static void OpenLink(string url)
		{
			if (Environment.OSVersion.Platform == PlatformID.Unix)
				Process.Start(new ProcessStartInfo("xdg-open", "\"" + url + "\"") { UseShellExecute = false });
			else
				Process.Start(new ProcessStartInfo(url) { UseShellExecute = true });
		}
	}
}
