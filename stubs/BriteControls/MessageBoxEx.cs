// Stand-in for the Brite controls library: a message box whose buttons are given by the caller.
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Brite.Controls
{
    public enum MessageBoxExIcons { None, Information, Question, Warning, Error }

    /// <summary>A button of the message box: the key it returns and its text ("_" marks the access key).</summary>
    public class MessageBoxExButton
    {
        public MessageBoxExButton(string key, string text)
        {
            Key = key;
            Text = text;
        }

        public string Key { get; }
        public string Text { get; }
    }

    public static class MessageBoxEx
    {
        /// <summary>Shows the text with the buttons; returns the key of the button clicked, or null when the box is closed.</summary>
        public static string Show(string text, string caption, List<MessageBoxExButton> buttons, MessageBoxExIcons icon = MessageBoxExIcons.None)
        {
            string result = null;
            using (var form = new Form { Text = caption, FormBorderStyle = FormBorderStyle.FixedDialog, MinimizeBox = false, MaximizeBox = false,
                       StartPosition = FormStartPosition.CenterScreen, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, Name = "MessageBoxEx" })
            {
                var layout = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true, Padding = new Padding(12) };
                layout.Controls.Add(new Label { Text = text, AutoSize = true, MaximumSize = new Size(480, 0), Margin = new Padding(0, 0, 0, 12) });
                var row = new FlowLayoutPanel { AutoSize = true };
                foreach (var button in buttons)
                {
                    var b = new Button { Text = button.Text.Replace("_", "&"), Name = button.Key, AutoSize = true };
                    b.Click += (s, e) => { result = button.Key; form.Close(); };
                    row.Controls.Add(b);
                }
                layout.Controls.Add(row);
                form.Controls.Add(layout);
                form.ShowDialog();
            }
            return result;
        }
    }
}
