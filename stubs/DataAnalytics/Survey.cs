// Stand-in for the survey service: no survey is asked for here.
namespace GalvoLio.Survey.BusinessLogic
{
    public static class SurveyHelper
    {
        public static void InitializeSurvey()
        {
        }
    }
}
