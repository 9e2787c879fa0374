using System;
using System.Collections.Generic;
using Autodesk.Revit.UI;

namespace GalvoLio.Common.Excecutors.Implementations
{
    /// <summary>
    /// Runs the actions of a modeless window on the model: each is handed to Revit through an external
    /// event, which runs them, in the order given, when Revit can take changes.
    /// </summary>
    public class ActionExecutor : IExternalEventHandler
    {
        private readonly Queue<Action<UIApplication>> _actions = new Queue<Action<UIApplication>>();
        private readonly ExternalEvent _externalEvent;

        public ActionExecutor(UIApplication uiApp)
        {
            _externalEvent = ExternalEvent.Create(this);
        }

        public void Execute(Action<UIApplication> action)
        {
            lock (_actions)
                _actions.Enqueue(action);
            _externalEvent.Raise();
        }

        void IExternalEventHandler.Execute(UIApplication app)
        {
            while (true)
            {
                Action<UIApplication> action;
                lock (_actions)
                {
                    if (_actions.Count == 0)
                        return;
                    action = _actions.Dequeue();
                }
                action(app);
            }
        }

        public string GetName()
        {
            return nameof(ActionExecutor);
        }
    }
}
