// Stand-in for the Revit API: the ribbon that add-ins build at start-up, kept so the host can print it.
// Button images are System.Drawing images here (Revit takes WPF image sources, which don't run on Mono).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Autodesk.Revit.ApplicationServices;

namespace Autodesk.Revit.UI
{
    public partial class UIControlledApplication
    {
        private readonly Dictionary<string, List<RibbonPanel>> _tabs = new Dictionary<string, List<RibbonPanel>>();
        public const string AddInsTab = "Add-Ins";

        public UIControlledApplication(ControlledApplication application) { ControlledApplication = application; }

        public ControlledApplication ControlledApplication { get; }

        /// <summary>The tabs in the order they were made, with their panels (the stand-in's view of the ribbon).</summary>
        public IEnumerable<KeyValuePair<string, List<RibbonPanel>>> RibbonTabs => _tabs;

        public void CreateRibbonTab(string tabName)
        {
            if (_tabs.ContainsKey(tabName))
                throw new Exceptions.ArgumentException("A tab with the name '" + tabName + "' already exists.");
            _tabs[tabName] = new List<RibbonPanel>();
        }

        public RibbonPanel CreateRibbonPanel(string panelName) => CreateRibbonPanel(AddInsTab, panelName);

        public RibbonPanel CreateRibbonPanel(string tabName, string panelName)
        {
            if (!_tabs.ContainsKey(tabName))
            {
                if (tabName != AddInsTab)
                    throw new Exceptions.ArgumentException("There is no tab with the name '" + tabName + "'.");
                _tabs[tabName] = new List<RibbonPanel>();
            }
            if (_tabs[tabName].Any(p => p.Name == panelName))
                throw new Exceptions.ArgumentException("A panel with the name '" + panelName + "' already exists.");
            var panel = new RibbonPanel(panelName);
            _tabs[tabName].Add(panel);
            return panel;
        }

        public List<RibbonPanel> GetRibbonPanels() => GetRibbonPanels(AddInsTab);

        public List<RibbonPanel> GetRibbonPanels(string tabName) =>
            _tabs.TryGetValue(tabName, out var panels) ? panels.ToList() : new List<RibbonPanel>();
    }

    public enum ContextualHelpType { ChmFile = 1 }

    public partial class ContextualHelp
    {
        /// <summary>
        /// Both arguments are dropped in this stub, while Revit's ContextualHelp keeps the help
        /// type and the help path it is given.
        /// </summary>
        public ContextualHelp(ContextualHelpType helpType, string helpPath)
        {
        }
    }

    public abstract partial class RibbonItemData
    {
        protected RibbonItemData(string name, string text)
        {
            Name = name;
            Text = text;
        }

        public string Name { get; }
        public string Text { get; set; }
        public string ToolTip { get; set; }
        public string LongDescription { get; set; }
        public Image ToolTipImage { get; set; }
    }

    public abstract partial class ButtonData : RibbonItemData
    {
        protected ButtonData(string name, string text) : base(name, text) { }
        public Image Image { get; set; }
        public Image LargeImage { get; set; }
    }

    public partial class PushButtonData : ButtonData
    {
        public PushButtonData(string name, string text, string assemblyName, string className) : base(name, text)
        {
            AssemblyName = assemblyName;
            ClassName = className;
        }

        public string AssemblyName { get; set; }
        public string ClassName { get; set; }
    }

    public partial class PulldownButtonData : ButtonData
    {
        public PulldownButtonData(string name, string text) : base(name, text) { }
    }

    public partial class RibbonItem
    {
        internal RibbonItem(RibbonItemData data)
        {
            Name = data?.Name ?? "";
            ItemText = data?.Text ?? "";
            ToolTip = data?.ToolTip;
            LongDescription = data?.LongDescription;
            ToolTipImage = data?.ToolTipImage;
        }

        public string Name { get; }
        public string ItemText { get; set; }
        public string ToolTip { get; set; }
        public string LongDescription { get; set; }
        public Image ToolTipImage { get; set; }
        internal ContextualHelp ContextualHelp { get; private set; }
        public void SetContextualHelp(ContextualHelp help) => ContextualHelp = help;
    }

    public partial class RibbonButton : RibbonItem
    {
        internal RibbonButton(ButtonData data) : base(data)
        {
            Image = data.Image;
            LargeImage = data.LargeImage;
        }

        public Image Image { get; set; }
        public Image LargeImage { get; set; }
    }

    public partial class PushButton : RibbonButton
    {
        internal PushButton(PushButtonData data) : base(data)
        {
            AssemblyName = data.AssemblyName;
            ClassName = data.ClassName;
        }

        public string AssemblyName { get; }
        public string ClassName { get; }
    }

    /// <summary>A separator between the buttons of a panel or pull-down.</summary>
    public partial class RibbonSeparator : RibbonItem
    {
        internal RibbonSeparator() : base(null) { }
    }

    public partial class PulldownButton : RibbonButton
    {
        private readonly List<RibbonItem> _items = new List<RibbonItem>();

        internal PulldownButton(PulldownButtonData data) : base(data) { }

        public PushButton AddPushButton(PushButtonData data)
        {
            if (_items.Any(i => i.Name == data.Name))
                throw new Exceptions.ArgumentException("An item with the name '" + data.Name + "' already exists.");
            var button = new PushButton(data);
            _items.Add(button);
            return button;
        }

        public void AddSeparator() => _items.Add(new RibbonSeparator());

        public IList<PushButton> GetItems() => _items.OfType<PushButton>().ToList();

        internal IList<RibbonItem> Items => _items;
    }

    public partial class RibbonPanel
    {
        private readonly List<RibbonItem> _items = new List<RibbonItem>();

        internal RibbonPanel(string name)
        {
            Name = name;
            Title = name;
        }

        public string Name { get; }
        public string Title { get; set; }

        public RibbonItem AddItem(RibbonItemData data)
        {
            var item = Create(data);
            _items.Add(item);
            return item;
        }

        public IList<RibbonItem> GetItems() => _items.ToList();

        private RibbonItem Create(RibbonItemData data)
        {
            if (_items.Any(i => i.Name == data.Name && !(i is RibbonSeparator)))
                throw new Exceptions.ArgumentException("An item with the name '" + data.Name + "' already exists.");
            switch (data)
            {
                case PushButtonData push: return new PushButton(push);
                case PulldownButtonData pulldown: return new PulldownButton(pulldown);
                default: throw new Exceptions.ArgumentException("Unsupported item data.");
            }
        }
    }
}
