// Stand-in for the Revit API: external events, by which a modeless window asks Revit to run a handler in
// the API context. Revit runs a raised event once the API is free; the stand-in takes the API as busy while
// a transaction or transaction group is open, and runs the raised handlers, with the session's UIApplication
// (the one made last), as soon as none is.
using System.Collections.Generic;
using Autodesk.Revit.DB;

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
        private static readonly List<ExternalEvent> _raised = new List<ExternalEvent>();
        private readonly IExternalEventHandler _handler;

        private ExternalEvent(IExternalEventHandler handler) { _handler = handler; }

        public static ExternalEvent Create(IExternalEventHandler handler) => new ExternalEvent(handler);

        public ExternalEventRequest Raise()
        {
            lock (_raised)
            {
                if (_raised.Contains(this))
                    return ExternalEventRequest.Pending;
                _raised.Add(this);
            }
            RunRaised();
            return ExternalEventRequest.Accepted;
        }

        internal static void RunRaised()
        {
            while (!TransactionBase.AnyStarted && UIApplication._session != null)
            {
                ExternalEvent next;
                lock (_raised)
                {
                    if (_raised.Count == 0)
                        return;
                    next = _raised[0];
                    _raised.RemoveAt(0);
                }
                next._handler.Execute(UIApplication._session);
            }
        }
    }

    public partial class UIApplication
    {
        internal static UIApplication _session;
    }
}
