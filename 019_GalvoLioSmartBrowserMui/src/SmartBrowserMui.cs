/*
 * Passes string lookups and control-text updates to the Tallenex.Mui Localization helper, with
 * lookups scoped to this assembly.
 */
namespace GalvoLio.SmartBrowser.Mui;

using Tallenex.Mui;

using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

public static class SmartBrowserMui
{ 
    /// <summary>
    /// NoInlining keeps this method in its own frame, so GetExecutingAssembly reports this assembly
    /// rather than a caller that might inline it.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static String GetString(String mlCode, String defaultValue = "")
    {
        return Localization.GetString(Assembly.GetExecutingAssembly(), mlCode, defaultValue);
    }

    public static void SetControlsText(Control container) { Localization.SetControlsText(container); }
}
