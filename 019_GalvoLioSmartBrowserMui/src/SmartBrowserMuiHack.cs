/*
 * Declares a public class with no fields, methods or state.
 */
namespace GalvoLio.SmartBrowser.Mui;

public class SmartBrowserMuiHack
{

}
