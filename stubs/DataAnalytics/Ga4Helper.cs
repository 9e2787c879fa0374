// Stand-in for the analytics service: no event leaves the machine.
namespace GalvoLio.DataAnalytics.GoogleAnalytics
{
    public static class Ga4Helper
    {
        public static void SendSuccessEventToGa(string eventName, string parentName)
        {
        }
    }
}
