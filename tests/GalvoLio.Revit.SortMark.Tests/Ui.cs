using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace GalvoLio.Revit.SortMark.Tests
{
    /// <summary>
    /// Answers the dialogs a test opens: each step waits for its window, then acts on it (sets values,
    /// clicks). Steps run in the order queued. A window no step expects for 20 seconds is closed, so that
    /// no test is left waiting.
    /// </summary>
    internal static class Ui
    {
        private static readonly Queue<KeyValuePair<Func<Form, bool>, Action<Form>>> Steps = new Queue<KeyValuePair<Func<Form, bool>, Action<Form>>>();
        private static readonly Timer Timer = new Timer { Interval = 50 };
        private static DateTime _lastStep;
        private static Exception _error;

        static Ui()
        {
            Timer.Tick += (sender, args) => Tick();
        }

        public static void When(string formName, Action<Form> act)
        {
            Steps.Enqueue(new KeyValuePair<Func<Form, bool>, Action<Form>>(f => f.Name == formName, act));
            _lastStep = DateTime.Now;
            Timer.Start();
        }

        /// <summary>
        /// Picks the item of that text in the next list picker.
        /// </summary>
        public static void Pick(string text)
        {
            When("SelectItemWithListView", f =>
            {
                Find<ListView>(f, "listViewItems").Items.Cast<ListViewItem>().First(i => i.Text == text).Selected = true;
                Click(f, "buttonOk");
            });
        }

        public static T Find<T>(Control container, string name) where T : Control => (T)container.Controls.Find(name, true).Single();

        public static void Click(Form form, string button) => Find<Button>(form, button).PerformClick();

        /// <summary>
        /// True when every queued step has run; a step that failed fails here.
        /// </summary>
        public static bool Done()
        {
            var done = Steps.Count == 0;
            Steps.Clear();
            Timer.Stop();
            var error = _error;
            _error = null;
            if (error != null)
                throw new Exception("A step failed: " + error.Message, error);
            return done;
        }

        private static void Tick()
        {
            var shown = Application.OpenForms.Cast<Form>().Where(f => f.Visible).ToList();
            if (Steps.Count > 0)
            {
                var form = shown.LastOrDefault(Steps.Peek().Key);
                if (form != null)
                {
                    var step = Steps.Dequeue();
                    _lastStep = DateTime.Now;
                    try
                    {
                        step.Value(form);
                    }
                    catch (Exception exception)
                    {
                        _error = exception;
                        shown.ForEach(f => f.Close());
                    }
                    return;
                }
            }
            if (shown.Count > 0 && (DateTime.Now - _lastStep).TotalSeconds > 20)
            {
                _error = new TimeoutException("No step for " + string.Join(", ", shown.Select(f => f.Name + " '" + f.Text + "'")));
                shown.ForEach(f => f.Close());
            }
        }
    }
}
