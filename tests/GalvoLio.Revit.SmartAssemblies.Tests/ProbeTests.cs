using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations;
using Xunit;

namespace GalvoLio.Revit.SmartAssemblies.Tests;

public class ProbeTests
{
    [Fact]
    public void Probe()
    {
        var uiApp = new UIApplication(new Autodesk.Revit.ApplicationServices.Application());
        uiApp.OpenAndActivateDocument("Assemblies.xml");
        var t = new Timer { Interval = 500 };
        t.Tick += (s, e) => { foreach (Form f in Application.OpenForms.Cast<Form>().ToList()) { Console.WriteLine("FORM " + f.Name + " " + f.Text); f.Close(); } };
        t.Start();
        var core = new Core.Core { UiApp = uiApp, Action = "none" };
        core.StartProtected();
        var doc = uiApp.ActiveUIDocument.Document;
        var conf = AssemblyViewConfigRepository.GetDefaultConfig(doc);
        Console.WriteLine("CONF " + conf?.ConfigurationName);
        Core.Core.CreateAssembliesFormList(conf, new List<Element> { doc.GetElement(new ElementId(50)) }, doc, SmartDimensionsAvailableParametersProvider.Create(doc), null);
        foreach (var e in new FilteredElementCollector(doc).WhereElementIsNotElementType().Where(x => x.Id.Value > 73))
            Console.WriteLine("NEW " + e.Id + " " + e.GetType().Name + " " + e.Name + " owner=" + e.OwnerViewId + (e is View v ? " asm=" + v.AssociatedAssemblyInstanceId : "") + (e is Dimension d ? " val=" + d.Value + " segs=" + d.NumberOfSegments: ""));
        foreach (var x in GalvoLio.WorkshopDrawings.Assembly.Log.AssemblyErrorLoger.Items) Console.WriteLine("LOG " + x);
        doc.SaveAs("/tmp/asm_probe.xml");
    }
}
