using System;
using System.Collections.Generic;
using GalvoLio.Common.Excecutors.Implementations;

namespace GalvoLio.Common.Excecutors.AppDomainBasedStatic
{
    /// <summary>
    /// Runs the tasks of a window: a modeless window registers, under its domain name, the queue that runs its
    /// tasks in Revit's API context; without one, a task runs at once (a modal window is in that context).
    /// </summary>
    public static class TaskExecutor
    {
        private static readonly Dictionary<string, Action<Action>> _executors = new Dictionary<string, Action<Action>>();
        private static readonly Dictionary<string, ActionExecutor> _events = new Dictionary<string, ActionExecutor>();

        /// <summary>
        /// Registers the domain's queue, and an external event for the tasks that can't wait for it (called in the
        /// API context, as Revit creates external events there only).
        /// </summary>
        public static void SetModellesTaskExecutor(Action<Action> executor, string domain)
        {
            lock (_executors)
            {
                _executors[domain] = executor;
                _events[domain] = new ActionExecutor(null);
            }
        }

        public static Action<Action> GetModellesTaskExecutor(string domain)
        {
            lock (_executors)
                return _executors.TryGetValue(domain ?? "", out Action<Action> executor) ? executor : null;
        }

        public static void ExecuteTaskModalOrModless(Action task, string domain)
        {
            Action<Action> executor = GetModellesTaskExecutor(domain);
            if (executor != null)
                executor(task);
            else
                task();
        }

        /// <summary>
        /// As ExecuteTaskModalOrModless, but a modeless domain's task goes to Revit through the domain's external
        /// event, to run as soon as Revit can rather than when the window's queue is next run.
        /// </summary>
        public static void ExecuteTaskModalOrModlessWithExternalEvent(Action task, string domain)
        {
            ActionExecutor externalEvent;
            lock (_executors)
                _events.TryGetValue(domain ?? "", out externalEvent);
            if (externalEvent != null)
                externalEvent.Execute(app => task());
            else
                task();
        }
    }
}
