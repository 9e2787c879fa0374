global using static GalvoLio.Tests.Windows;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace GalvoLio.Tests;

/// <summary>
/// The windows a test answers in turn, shared by the test projects whose commands show WinForms windows.
/// </summary>
internal static class Windows
{
    public class Step
    {
        public Func<Form, bool> Fits;
        public Action<Form> Answer;

        /// <summary>
        /// Only a window that no earlier step answered: the one shown again once the first has closed.
        /// </summary>
        public bool Reopened;
    }

    public static Step On<T>(Action<T> answer) where T : Form => new Step { Fits = f => f is T, Answer = f => answer((T)f) };

    public static Step Reopened<T>(Action<T> answer) where T : Form => new Step { Fits = f => f is T, Answer = f => answer((T)f), Reopened = true };

    public static Step OnNamed(string name, Action<Form> answer) => new Step { Fits = f => f.Name == name, Answer = answer };

    /// <summary>
    /// A message box: its text is checked, then it is closed.
    /// </summary>
    public static Step OnMessage(Action<string> check) => new Step
    {
        Fits = f => f.GetType().Name == "MessageBoxForm",
        Answer = f =>
        {
            try
            {
                check((string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
            }
            finally
            {
                f.Close();
            }
        }
    };

    /// <summary>
    /// Runs action, answering the windows it shows with the steps in turn. A step may open and answer windows of its
    /// own; the steps wait until it returns.
    /// </summary>
    public static void Answer(Action action, params Step[] steps)
    {
        int next = 0;
        bool answering = false;
        Form answered = null;
        var answeredForms = new HashSet<Form>();
        Exception failure = null;
        DateTime progress = DateTime.Now;
        using (var timer = new Timer { Interval = 20 })
        {
            timer.Tick += (sender, e) =>
            {
                if (answering)
                    return;
                Form form = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Visible);
                if (form != null && DateTime.Now - progress > TimeSpan.FromSeconds(10))
                {
                    // A window no step answers is closed, so that the run ends and the failure shows.
                    failure = failure ?? new Exception("Unanswered window " + form.GetType().Name + " \"" + form.Text + "\" at step " + next);
                    next = steps.Length;
                    form.Close();
                    return;
                }
                // A window closed by its answer leaves the open windows at once, but the code that showed it goes
                // on only once its ShowDialog has returned (it is modal until then): the next window waits for that.
                if (answered != null && answered.Modal && !Application.OpenForms.Cast<Form>().Contains(answered))
                    return;
                if (next == steps.Length || form == null || form == answered || !steps[next].Fits(form)
                    || (steps[next].Reopened && answeredForms.Contains(form)))
                    return;
                answered = form;
                answeredForms.Add(form);
                answering = true;
                try
                {
                    steps[next++].Answer(form);
                }
                catch (Exception ex)
                {
                    // A failed check closes the window, so that the run ends and the failure shows.
                    failure = ex;
                    next = steps.Length;
                    form.Close();
                }
                answering = false;
                progress = DateTime.Now;
            };
            timer.Start();
            action();
        }
        if (failure != null)
            throw new Exception("Step failed", failure);
        Assert.Equal(steps.Length, next);
    }

    /// <summary>
    /// Clicks the button once the current answer is done, so that the windows it opens get their answers too.
    /// </summary>
    public static void Press(this Control container, string buttonName)
    {
        var button = container.Find<Button>(buttonName);
        Assert.True(button.Enabled, buttonName + " is disabled");
        container.BeginInvoke(new Action(button.PerformClick));
    }

    public static T Find<T>(this Control container, string name) where T : Control => (T)container.Controls.Find(name, true).Single();
}
