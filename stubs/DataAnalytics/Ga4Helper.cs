// Stand-in for the analytics service: no event leaves the machine.
namespace GalvoLio.DataAnalytics.GoogleAnalytics
{
    public static class Ga4Helper
    {
        public static void InitializeGA4Tracking(string userId, string trackingId, string apiSecret, string revitVersion, string productName, string installVersion)
        {
        }

        public static void SendSuccessEventToGa(string eventName, string parentName)
        {
        }

        public static void SendCommandEventToGa(string commandName, string result, string parentName)
        {
        }

        public static void SendEvents()
        {
        }
    }
}
