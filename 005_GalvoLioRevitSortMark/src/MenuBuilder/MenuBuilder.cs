/*
 * Describes a ribbon panel as plain objects and then makes it in Revit. An add-in fills a Panel's
 * Items with DropDownButtons, whose own Items hold Commands and Separators. MenuCreator.Create
 * makes the tab if needed, then the panel, then each pull-down with its push buttons. Afterwards
 * it stores each pull-down it made on its DropDownButton.
 */
using System.Collections.Generic;
using System.Drawing;
using Autodesk.Revit.UI;

namespace GalvoLio.Revit.MenuBuilder
{
    /// <summary>
    /// A ribbon panel as an add-in describes it, before MenuCreator makes it.
    /// </summary>
    public class Panel
    {
        public Panel(string id, string name)
        {
            Id = id;
            Name = name;
        }

        public string Id { get; }

        public string Name { get; }

        /// <summary>
        /// Create makes only the DropDownButton entries of this list.
        /// </summary>
        public List<object> Items { get; } = new List<object>();
    }

    public class DropDownButton
    {
        public DropDownButton(string id, string text)
        {
            Id = id;
            Text = text;
        }

        public string Id { get; }

        public string Text { get; }

        public Image Image { get; set; }

        /// <summary>
        /// Commands become push buttons in list order; any other entry, not only a Separator,
        /// becomes a separator line.
        /// </summary>
        public List<object> Items { get; } = new List<object>();

        /// <summary>
        /// The pull-down button made on the ribbon.
        /// </summary>
        public PulldownButton CreatedButton { get; internal set; }
    }

    public class Command
    {
        public Command(string name, string text, string assemblyName, string className, Image image)
        {
            Name = name;
            Text = text;
            AssemblyName = assemblyName;
            ClassName = className;
            Image = image;
        }

        public string Name { get; }

        public string Text { get; }

        public string AssemblyName { get; }

        public string ClassName { get; }

        public Image Image { get; }

        public string ToolTip { get; set; }

        public string LongDescription { get; set; }

        public Image ToolTipImage { get; set; }

        /// <summary>
        /// ClassName must be the full name of an external command class in the assembly at
        /// AssemblyName, which Revit loads when the button is pressed.
        /// </summary>
        internal PushButtonData ToButtonData()
        {
            return new PushButtonData(Name, Text, AssemblyName, ClassName) { Image = Image, ToolTip = ToolTip, LongDescription = LongDescription, ToolTipImage = ToolTipImage };
        }
    }

    public class Separator
    {
    }

    public static class MenuCreator
    {
        /// <summary>
        /// Makes the panel on the tab (made when it isn't there yet), with its pull-downs.
        /// </summary>
        public static void Create(UIControlledApplication application, Panel panel, string tabName)
        {
            try
            {
                // Revit throws this when a tab of that name already exists, so the catch lets
                // several add-ins put panels on one tab.
                application.CreateRibbonTab(tabName);
            }
            catch (Autodesk.Revit.Exceptions.ArgumentException)
            {
                // The tab is there already.
            }

            // Panel.Id is the panel's name in Revit and must not already be used on this tab, or
            // Revit throws; Name is only the shown title.
            var ribbonPanel = application.CreateRibbonPanel(tabName, panel.Id);
            ribbonPanel.Title = panel.Name;
            foreach (var item in panel.Items)
            {
                if (item is DropDownButton dropDown)
                {
                    // The same picture serves as both the small and the large image.
                    var pulldown = (PulldownButton)ribbonPanel.AddItem(new PulldownButtonData(dropDown.Id, dropDown.Text) { Image = dropDown.Image, LargeImage = dropDown.Image });
                    foreach (var subItem in dropDown.Items)
                    {
                        if (subItem is Command subCommand)
                            pulldown.AddPushButton(subCommand.ToButtonData());
                        else
                            pulldown.AddSeparator();
                    }
                    // Set only after all sub-items are added, so callers can reach the pull-down
                    // that was made.
                    dropDown.CreatedButton = pulldown;
                }
            }
        }
    }
}
