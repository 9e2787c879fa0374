// Stand-in for Microsoft.Xaml.Behaviors.Wpf: the parts only create a PlaySoundAction (the preloader, to load this assembly).
namespace Microsoft.Xaml.Behaviors.Media
{
    public class PlaySoundAction
    {
    }
}
