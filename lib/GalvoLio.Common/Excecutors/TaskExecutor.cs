using System;
using System.Collections.Generic;

namespace GalvoLio.Common.Excecutors.AppDomainBasedStatic
{
    /// <summary>
    /// Runs the tasks of a window: a modeless window registers, under its domain name, the queue that runs its
    /// tasks in Revit's API context; without one, a task runs at once (a modal window is in that context).
    /// </summary>
    public static class TaskExecutor
    {
        private static readonly Dictionary<string, Action<Action>> _executors = new Dictionary<string, Action<Action>>();

        public static void SetModellesTaskExecutor(Action<Action> executor, string domain)
        {
            lock (_executors)
                _executors[domain] = executor;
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
        /// As ExecuteTaskModalOrModless: a modeless window's task waits in its queue, which Revit runs when it is idle.
        /// </summary>
        public static void ExecuteTaskModalOrModlessWithExternalEvent(Action task, string domain)
        {
            ExecuteTaskModalOrModless(task, domain);
        }
    }
}
