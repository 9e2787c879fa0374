// Stand-in for the Revit host program.
// mono RevitHost.exe <manifest.addin> <model.xml> [<command class> [--pick <answer>]...] [--save <out.xml>]
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using Autodesk.Revit.ApplicationServices;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

internal static class Program
{
    [STAThread]
    private static int Main(string[] args)
    {
        if (args.Length < 2)
        {
            Console.Error.WriteLine("usage: RevitHost.exe <manifest.addin> <model.xml> [<command class> [--pick <answer>]...] [--save <out.xml>]");
            return 2;
        }
        var manifest = Path.GetFullPath(args[0]);
        var model = Path.GetFullPath(args[1]);
        string command = null, save = null;
        var picks = new List<string>();
        for (var i = 2; i < args.Length; i++)
        {
            if (args[i] == "--pick") picks.Add(args[++i]);
            else if (args[i] == "--save") save = Path.GetFullPath(args[++i]);
            else command = args[i];
        }

        var folder = Path.GetDirectoryName(manifest);
        AppDomain.CurrentDomain.AssemblyResolve += (s, e) =>
        {
            var path = Path.Combine(folder, new AssemblyName(e.Name).Name + ".dll");
            return File.Exists(path) ? Assembly.LoadFrom(path) : null;
        };

        var entries = XElement.Load(manifest).Elements("AddIn").Select(a => new
        {
            Type = (string)a.Attribute("Type"),
            Assembly = Assembly.LoadFrom(Path.Combine(folder, ((string)a.Element("Assembly")).Replace('\\', Path.DirectorySeparatorChar))),
            ClassName = (string)a.Element("FullClassName"),
        }).ToList();

        var controlled = new UIControlledApplication(new ControlledApplication());
        // OnShutdown is never called here, while Revit calls it for each started application when
        // Revit closes.
        foreach (var entry in entries.Where(e => e.Type == "Application"))
        {
            var application = (IExternalApplication)Activator.CreateInstance(entry.Assembly.GetType(entry.ClassName, true));
            Console.WriteLine("OnStartup " + entry.ClassName + ": " + application.OnStartup(controlled));
        }
        PrintRibbon(controlled);

        var uiApplication = new UIApplication(new Application());
        var document = uiApplication.OpenAndActivateDocument(model).Document;
        Console.WriteLine("Model " + document.Title + ": " + new FilteredElementCollector(document).GetElementCount() + " elements");
        if (command == null)
            return 0;

        // As in Revit, a command can be run when the manifest registers it or a started application put a button for it on the ribbon.
        var available = entries.Where(e => e.Type == "Command").Select(e => e.Assembly.GetType(e.ClassName, true))
            .Concat(controlled.RibbonTabs.SelectMany(t => t.Value).SelectMany(p => p.GetItems()).SelectMany(Buttons)
                .Select(b => entries.Select(e => e.Assembly.GetType(b.ClassName)).FirstOrDefault(t => t != null)))
            .Where(t => t != null);
        var type = available.FirstOrDefault(t => t.FullName == command || t.Name == command);
        if (type == null)
        {
            Console.Error.WriteLine("No command " + command + " is available: neither the manifest nor the ribbon has it.");
            return 2;
        }

        foreach (var pick in picks)
            uiApplication.ActiveUIDocument.Selection.QueuePick(pick);

        var message = "";
        var result = ((IExternalCommand)Activator.CreateInstance(type)).Execute(new ExternalCommandData(uiApplication), ref message, new ElementSet());
        Console.WriteLine("Command " + type.FullName + ": " + result);
        if (!string.IsNullOrEmpty(message))
            Console.WriteLine("Message: " + message);

        // The document is saved whatever Result the command returned, while Revit undoes the
        // changes of a command that returns Failed or Cancelled and saves nothing by itself after
        // a command.
        save = save ?? Path.Combine(Path.GetDirectoryName(model), Path.GetFileNameWithoutExtension(model) + ".result.xml");
        document.SaveAs(save);
        Console.WriteLine("Saved " + save);
        return 0;
    }

    private static IEnumerable<PushButton> Buttons(RibbonItem item) =>
        item is PulldownButton pulldown ? pulldown.GetItems() : item is PushButton push ? new[] { push } : new PushButton[0];

    private static void PrintRibbon(UIControlledApplication application)
    {
        foreach (var tab in application.RibbonTabs)
        {
            Console.WriteLine("Tab " + tab.Key);
            foreach (var panel in tab.Value)
            {
                Console.WriteLine("  Panel " + panel.Title);
                foreach (var item in panel.GetItems())
                    PrintItem(item, "    ");
            }
        }
    }

    private static void PrintItem(RibbonItem item, string indent)
    {
        switch (item)
        {
            case PushButton push:
                Console.WriteLine(indent + "Button " + push.ItemText.Replace("\n", " ").Replace("\r", "") + " -> " + push.ClassName);
                break;
            case PulldownButton pulldown:
                Console.WriteLine(indent + "Pulldown " + pulldown.ItemText.Replace("\n", " ").Replace("\r", ""));
                foreach (var child in pulldown.GetItems())
                    PrintItem(child, indent + "  ");
                break;
            case RibbonSeparator _:
                Console.WriteLine(indent + "---");
                break;
        }
    }
}
