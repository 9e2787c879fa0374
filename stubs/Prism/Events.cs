// Stand-in for Prism's event aggregator (Prism.Events): the parts create one and hand it to the view
// models and repositories that share it; none of them publishes or subscribes through it.
namespace Prism.Events
{
    public interface IEventAggregator
    {
    }

    public class EventAggregator : IEventAggregator
    {
    }
}
