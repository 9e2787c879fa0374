// Stand-in for the notification service: it has no news to show here.
namespace GalvoLio.CommonControls.Notification
{
    public class NotificationWindowManager
    {
        public void ShowWindowIfDayPassed(string toolFolder)
        {
        }
    }
}
