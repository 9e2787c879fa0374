using System;
using Autodesk.Revit.UI;
using GalvoLio.Wpf.Controls.CustomControls.ToolTips;

namespace GalvoLio.Revit.FramingDimensioning.Plugin.Providers
{
    /// <summary>
    /// A button of a floating menu: the tool it runs on the model, its text, the group it stands in, its tooltip,
    /// its image and the image's size ("16" or "32").
    /// </summary>
    public class TaskAction
    {
        public TaskAction(Action<UIApplication> action, string text, string group, CustomTooltip tooltip, string image, string size)
        {
            Action = action;
            Text = text;
            Group = group;
            Tooltip = tooltip;
            Image = image;
            Size = size;
        }

        public Action<UIApplication> Action { get; }

        public string Text { get; }

        public string Group { get; }

        public CustomTooltip Tooltip { get; }

        public string Image { get; }

        public string Size { get; }
    }
}
