/*
 * Opens a single modeless assemblies window over Revit and drives the work queued for it from
 * Revit's Idling event. ShowFloatingMenu registers EnqueueTask as the modeless executor for
 * ModelessDomainName, creates the window and hooks Idling, ViewActivated, DocumentClosing and
 * DocumentClosed. While the window is open, each Idling call shows it if it is hidden and runs at
 * most one queued action. Closing the window only sets the static Closed flag; the next Idling
 * then drains the whole queue, drops the window and unhooks all four handlers. Switching to a view
 * of another document, or closing a document, closes the window.
 */
using Autodesk.Revit.UI;

using System;
using System.Collections.Generic;
using System.Windows;

namespace GalvoLio.Revit.SmartAssemblies.ShowAssembliesManager
{
    public class ShowManager
    {
        public ShowManager()
        {

        }
        #region YOUR CODE STARTS HERE

        /// <summary>
        /// Static, so every ShowManager instance shares the same window; it is null before the
        /// first open and again after the cleanup pass in revitApp_Idling.
        /// </summary>
        public static WindowShowAssemblies fSA;

        public static string ModelessDomainName = "698E4D05-CD4B-43C0-9916-7244B95BD5A6";
        /// <summary>
        /// Shared queue of actions; both EnqueueTask and ProceedTasks lock on this instance, so
        /// adding and running actions never overlap.
        /// </summary>
        private static Queue<Action> _tasks = new Queue<Action>();
        public static Queue<Action> Tasks
        {
            get { return _tasks; }
            set => _tasks = value;
        }
        public static void EnqueueTask(Action task)
        {
            lock (_tasks)
            {
                _tasks.Enqueue(task);
            }
        }
        /// <summary>
        /// Static and starting true, so the first ShowFloatingMenu call opens the window;
        /// CanShowForm below is per instance and only gates the show step in Idling.
        /// </summary>
        protected static bool Closed = true;
        protected bool CanShowForm = false;
        internal void ShowFloatingMenu(UIApplication uiApp, string caption)
        {
            try
            {
                // While a window is open this call does nothing, even when it is given a different
                // caption.
                if (Closed)
                {
                    // The executor is registered under ModelessDomainName before the window
                    // exists, and the window gets the same name, so its commands reach this queue.
                    GalvoLio.Common.Excecutors.AppDomainBasedStatic.TaskExecutor.SetModellesTaskExecutor(EnqueueTask, ModelessDomainName);
                    fSA = new WindowShowAssemblies(uiApp);
                    // Line breaks in the caption become spaces, e.g. "Show\r\nAssemblies" gives
                    // the title "Show Assemblies".
                    fSA.Title = caption.Replace(Environment.NewLine, " ");
                    fSA.ModelessDomainName = ModelessDomainName;
                    fSA.Closed += fSA_Closed;
                    uiApp.Idling += revitApp_Idling;
                    uiApp.ViewActivated += revitApp_ViewActivated;
                    uiApp.Application.DocumentClosing += Application_DocumentClosing;
                    uiApp.Application.DocumentClosed += Application_DocumentClosed;
                    Closed = false;
                    CanShowForm = true;
                }
            }
            catch
            {
            }
        }

        private void fSA_Closed(object sender, EventArgs e)
        {
            // Only flags the close; the rest of the cleanup waits for the next Idling, where the
            // UIApplication is available as the sender.
            Closed = true;
        }

        protected void revitApp_Idling(object sender, Autodesk.Revit.UI.Events.IdlingEventArgs e)
        {
            if (Closed)
            {
                var uiApp = (UIApplication)sender;
                // Actions still queued when the window closed run here, before the handlers are
                // removed and the queue stops being serviced.
                ProceedTasks(true);
                fSA = null;
                uiApp.Idling -= revitApp_Idling;
                uiApp.ViewActivated -= revitApp_ViewActivated;
                uiApp.Application.DocumentClosing -= Application_DocumentClosing;
                uiApp.Application.DocumentClosed -= Application_DocumentClosed;
            }
            else
            {
                if (fSA != null)
                {
                    // A newly created WPF window is Hidden until Show is called, so the first
                    // Idling after opening shows it with Revit set as its owner.
                    if (CanShowForm && (fSA.Visibility == Visibility.Hidden || fSA.Visibility == Visibility.Collapsed))
                    {
                        GalvoLio.Common.UI.RevitOwnerWindowHandler.SetOwner(fSA);
                        fSA.Show();
                    }


                    // Only one action per Idling tick, so Revit gets control back between queued
                    // actions.
                    ProceedTasks();
                }
            }
        }
        /// <summary>
        /// With runAll the queue is emptied, otherwise at most one action runs, and the lock is
        /// held while it runs. If an action throws, the rest of the pass stops and any remaining
        /// actions stay queued.
        /// </summary>
        private void ProceedTasks(bool runAll = false)
        {
            try
            {
                if (runAll)
                {
                    lock (_tasks)
                    {
                        while (_tasks.Count > 0)
                        {
                            var act = _tasks.Dequeue();
                            act();
                        }
                    }
                }
                else
                {
                    lock (_tasks)
                    {
                        if (_tasks.Count > 0)
                        {
                            var act = _tasks.Dequeue();
                            act();
                        }
                    }
                }
            }
            catch
            {
            }
        }
        private void revitApp_ViewActivated(object sender, Autodesk.Revit.UI.Events.ViewActivatedEventArgs e)
        {
            try
            {
                var v1 = e.PreviousActiveView;
                var v2 = e.CurrentActiveView;
                // If either view is null nothing happens; otherwise documents are compared by hash
                // code, and a change of document closes the window.
                if (v1 != null && v2 != null)
                {
                    var h1 = v1.Document.GetHashCode();
                    var h2 = v2.Document.GetHashCode();
                    if (h1 != h2)
                    {
                        try
                        {
                            if (fSA != null)
                            {
                                fSA.Close();
                            }
                        }
                        catch
                        {

                        }
                    }
                }
            }
            catch
            {
                // If reading the views throws, the window is closed anyway.
                try
                {
                    if (fSA != null)
                    {
                        fSA.Close();
                    }
                }
                catch
                {

                }
            }
        }
        private void Application_DocumentClosing(object sender, Autodesk.Revit.DB.Events.DocumentClosingEventArgs e)
        {
            try
            {
                if (fSA != null)
                {
                    fSA.Close();
                }
            }
            catch
            {

            }
        }
        private void Application_DocumentClosed(object sender, Autodesk.Revit.DB.Events.DocumentClosedEventArgs e)
        {
            try
            {
                if (fSA != null)
                {
                    fSA.Close();
                }
            }
            catch
            {

            }
        }

        #endregion
    }
}
