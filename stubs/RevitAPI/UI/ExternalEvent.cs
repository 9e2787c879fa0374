// Stand-in for the Revit API: external events, by which a modeless window asks Revit to run a handler in
// the API context. Revit runs a raised event when it is idle; the stand-in host has no idle time, so a
// raised event stays pending.
namespace Autodesk.Revit.UI
{
    public interface IExternalEventHandler
    {
        void Execute(UIApplication app);
        string GetName();
    }

    public enum ExternalEventRequest { Accepted = 0, Pending = 1 }

    public partial class ExternalEvent
    {
        private bool _pending;
        private IExternalEventHandler _handler;

        public static ExternalEvent Create(IExternalEventHandler handler) => new ExternalEvent { _handler = handler };

        public ExternalEventRequest Raise()
        {
            if (_pending)
                return ExternalEventRequest.Pending;
            _pending = true;
            return ExternalEventRequest.Accepted;
        }
    }
}
