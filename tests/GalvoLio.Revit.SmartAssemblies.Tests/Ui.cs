using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using View = Autodesk.Revit.DB.View;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ExtendedData;
using GalvoLio.Revit.FramingExtensions4D.Classes.XmlConfigurations;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.Managers.xx;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GalvoLio.Revit.SmartAssemblies.Tests
{
    /// <summary>
    /// The sample model (walls W1 without an assembly, W2 in the assembly 71 of an older configuration date, with its
    /// front view 72, W3 in 73, a copy of 71, and W4 without an assembly), and a fresh workshop folder.
    /// </summary>
    internal static class Ui
    {
        public const long W1 = 50, W2 = 51, W3 = 52, W4 = 53, Window = 60, MainAssembly = 71, FrontView = 72, CopyAssembly = 73;

        public static UIApplication OpenSample()
        {
            string workshop = GLOBAL_PARAMETERS.GetRootFolderOfWorkshopAndDimensioning();
            foreach (string file in Directory.GetFiles(workshop))
                File.Delete(file);
            var uiApp = new UIApplication(new Autodesk.Revit.ApplicationServices.Application());
            uiApp.OpenAndActivateDocument("Assemblies.xml");
            return uiApp;
        }

        /// <summary>
        /// Runs the command's work (Core behind its licence check) as the command does once the check passes.
        /// </summary>
        public static Result Run(UIApplication uiApp, string action)
        {
            var core = new Core.Core { UiApp = uiApp, Action = action };
            core.StartProtected();
            return core.Result;
        }

        public static Element Get(this Document document, long id) => document.GetElement(new ElementId(id));

        public static AssemblyInstance Assembly(this Document document, long id) => (AssemblyInstance)document.GetElement(new ElementId(id));

        public static DefaultWorkShopmanager DefaultConfiguration(Document document) => AssemblyViewConfigRepository.GetDefaultConfig(document);

        public static List<AssemblyInstance> Assemblies(Document document) =>
            new FilteredElementCollector(document).OfClass(typeof(AssemblyInstance)).Cast<AssemblyInstance>().ToList();

        public static List<View> Views(AssemblyInstance assembly) =>
            new FilteredElementCollector(assembly.Document).OfClass(typeof(View)).Cast<View>()
                .Where(x => x.AssociatedAssemblyInstanceId == assembly.Id).ToList();

        public static View View(AssemblyInstance assembly, string name) => Views(assembly).Single(x => x.Name == assembly.Name + " - " + name);

        public static List<Dimension> Dimensions(View view) =>
            new FilteredElementCollector(view.Document).OfClass(typeof(Dimension)).Cast<Dimension>().Where(x => x.OwnerViewId == view.Id && !(x is SpotDimension)).ToList();

        /// <summary>The lengths a dimension measures: its value, or those of its segments.</summary>
        public static List<double> Lengths(Dimension dimension) =>
            dimension.NumberOfSegments == 0 ? new List<double> { dimension.Value ?? 0 }
                : dimension.Segments.Cast<DimensionSegment>().Select(x => x.Value ?? 0).ToList();

        public static AssemblyInfo Info(AssemblyInstance assembly) => AssemblyInfo.Get(assembly);
    }
}
