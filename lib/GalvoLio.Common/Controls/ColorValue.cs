/*
 * Builds the coloured legend entries and column colours of the element browser, and finds open
 * forms by their Name. ColorValue lays a small bordered colour swatch and an auto-sized label side
 * by side. GlobalColorValues holds the three header colours that ElementBrowser gives its columns,
 * and makes a localized legend entry for each colour. FormUtilities looks through
 * Application.OpenForms by Name to find, activate or close a window.
 */
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Tallenex.Mui;

namespace GalvoLio.Revit.Extentions.Common.Controls
{
    /// <summary>
    /// A legend entry: a colour and what it means, with an optional tooltip.
    /// </summary>
    public class ColorValue : UserControl
    {
        /// <summary>
        /// One ToolTip instance serves the swatch, the label and the entry itself.
        /// </summary>
        private readonly ToolTip _toolTip = new ToolTip();

        public ColorValue(Color color, string text, string toolTipText)
        {
            AutoSize = true;
            AutoSizeMode = AutoSizeMode.GrowAndShrink;
            Margin = new Padding(3, 1, 3, 1);
            // The swatch is 14 pixels wide at x 0 and the label starts at x 18, which leaves a
            // 4-pixel gap between them; both sit 1 pixel down.
            var panelColor = new Panel { BackColor = color, BorderStyle = BorderStyle.FixedSingle, Size = new Size(14, 14), Location = new Point(0, 1) };
            var label = new Label { Text = text, AutoSize = true, Location = new Point(18, 1) };
            Controls.Add(panelColor);
            Controls.Add(label);
            Text = text;
            // A null or empty tooltip text sets no tooltip at all. The entry itself is appended to
            // its two children so the tip also shows over the gap between them.
            if (!string.IsNullOrEmpty(toolTipText))
                foreach (Control control in Controls.Cast<Control>().Append(this))
                    _toolTip.SetToolTip(control, toolTipText);
        }
    }

    /// <summary>
    /// The colours by which the element browser marks its columns, and their legend entries.
    /// </summary>
    public static class GlobalColorValues
    {
        /// <summary>
        /// ElementBrowser colours headers with these: a grouping column takes GroupingParameter
        /// even when it is a type parameter.
        /// </summary>
        public static readonly Color GroupingParameter = Color.FromArgb(255, 230, 153);
        public static readonly Color InstanceParameter = Color.FromArgb(221, 235, 247);
        public static readonly Color TypeParameter = Color.FromArgb(226, 239, 218);

        public static ColorValue ColorValue_GroupingParameter()
        {
            // The empty tooltip text means these legend entries have no tooltip.
            return new ColorValue(GroupingParameter, Localization.GetString("labelGroupingParameter", "Grouping parameter"), "");
        }

        public static ColorValue ColorValue_InstanceParameter()
        {
            return new ColorValue(InstanceParameter, Localization.GetString("labelInstanceParameter", "Instance parameter"), "");
        }

        public static ColorValue ColorValue_TypeParameter()
        {
            return new ColorValue(TypeParameter, Localization.GetString("labelTypeParameter", "Type parameter"), "");
        }
    }

    public static class FormUtilities
    {
        public const string FormElementsBidInsertName = "FormElementsBidInsert";

        public static Form GetFormOpen(string name)
        {
            // Returns the first open form whose Name matches exactly, or null when no open form
            // has that name.
            return Application.OpenForms.Cast<Form>().FirstOrDefault(x => x.Name == name);
        }

        public static bool IsFormOpen(string name)
        {
            return GetFormOpen(name) != null;
        }

        public static void ActivateForm(Form form)
        {
            // A minimized window is restored first, so it comes back at normal size when
            // activated.
            if (form.WindowState == FormWindowState.Minimized)
                form.WindowState = FormWindowState.Normal;
            form.Activate();
        }

        /// <summary>
        /// Closes the insert form a browser left open.
        /// </summary>
        public static void CloseFormElementsBidInsert()
        {
            // Does nothing when no form with that name is open.
            GetFormOpen(FormElementsBidInsertName)?.Close();
        }
    }
}
