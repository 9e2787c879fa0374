/*
 * Exercises the SmartAssemblies commands: the licence gate each one passes through, disassembling,
 * the Show Assemblies selection and isolation actions, the saved rebar image options, and the view
 * type stored on an assembly view. Most tests call a command's Start or a
 * WindowShowAssembliesLogic task directly and check the document, the selection or the view
 * afterwards. Picks are answered in advance with Selection.QueuePick, either with an element id as
 * text or with "Esc".
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using View = Autodesk.Revit.DB.View;
using GalvoLio.Licensing;
using GalvoLio.Revit.Extentions.BIDGUI.ElementViewController;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model;
using GalvoLio.Revit.FramingExtensions4D;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop;
using GalvoLio.Revit.SmartAssemblies.Commands;
using GalvoLio.Revit.SmartAssemblies.ShowAssembliesManager;
using GalvoLio.Revit.SmartAssemblies.TMP;
using GalvoLio.Revit.SmartAssemblies.TMP.Rebars.Options;
using GalvoLio.WorkshopDrawings.Image;
using Xunit;

namespace GalvoLio.Revit.SmartAssemblies.Tests
{
    /// <summary>
    /// The commands behind the licence check, Disassemble, the Show Assemblies actions (J2), the rebar image options
    /// (J6) and the view type kept on an assembly view (L2).
    /// </summary>
    public class CommandTests
    {
        [Fact]
        public void EveryCommandIsRefusedWithoutALicence()
        {
            UIApplication uiApp = Ui.OpenSample();
            Document document = uiApp.ActiveUIDocument.Document;
            uiApp.ActiveUIDocument.Selection.SetElementIds(new List<ElementId> { new ElementId(Ui.MainAssembly) });
            // Each of the six commands goes through Execute, the entry point that checks the
            // licence, rather than through Start.
            var commands = new IExternalCommand[] { new cCreateAssembly(), new cUpdateAssembly(), new cDissasemble(), new cShowAssemblies(), new cPartialUpdateAssembly(), new cRebarImagesOptions() };
            foreach (IExternalCommand command in commands)
            {
                string message = "";
                Assert.Equal(Result.Failed, command.Execute(new ExternalCommandData(uiApp), ref message, new ElementSet()));
                // The refusal message names SmartAssemblies. The model is checked afterwards to
                // show no command changed it: both assemblies remain, and W2 stays in the main
                // one.
                Assert.Contains("SmartAssemblies", LicencingValidation.Message);
            }
            Assert.Equal(2, Ui.Assemblies(document).Count);
            Assert.Equal(new ElementId(Ui.MainAssembly), document.Get(Ui.W2).AssemblyInstanceId);
        }

        [Fact]
        public void DisassembleTakesTheSelectedAssemblyApart()
        {
            UIApplication uiApp = Ui.OpenSample();
            Document document = uiApp.ActiveUIDocument.Document;
            // Selecting a member, W3, is enough: its assembly, the copy, is deleted and W3 is
            // freed, while the main assembly is left alone.
            uiApp.ActiveUIDocument.Selection.SetElementIds(new List<ElementId> { new ElementId(Ui.W3) });

            Assert.Equal(Result.Succeeded, new cDissasemble().Start(uiApp, null, false));

            Assert.Null(document.Get(Ui.CopyAssembly));
            Assert.Equal(ElementId.InvalidElementId, document.Get(Ui.W3).AssemblyInstanceId);
            Assert.Equal(new ElementId(Ui.MainAssembly), document.Get(Ui.W2).AssemblyInstanceId);
        }

        [Fact]
        public void DisassembleWithNothingSelectedAndEscPressedIsCancelled()
        {
            UIApplication uiApp = Ui.OpenSample();
            uiApp.ActiveUIDocument.Selection.QueuePick("Esc");

            // Esc at the pick prompt gives Cancelled and leaves both assemblies in place.
            Assert.Equal(Result.Cancelled, new cDissasemble().Start(uiApp, null, false));

            Assert.Equal(2, Ui.Assemblies(uiApp.ActiveUIDocument.Document).Count);
        }

        [Fact]
        public void ShowMainAssemblySelectsTheAssemblyThatOwnsTheViewsOfACopy()
        {
            UIApplication uiApp = Ui.OpenSample();
            Ui.Run(uiApp, "");
            UIDocument uiDoc = uiApp.ActiveUIDocument;
            // Picking the copy selects the main assembly, the one that owns the views the copy
            // shares.
            uiDoc.Selection.QueuePick(Ui.CopyAssembly.ToString());

            WindowShowAssembliesLogic.ShowMainAssembly_Task(uiDoc);

            Assert.Equal(new[] { new ElementId(Ui.MainAssembly) }, uiDoc.Selection.GetElementIds());
        }

        [Fact]
        public void ShowMainAndSecondarySelectsTheAssemblyAndItsCopies()
        {
            UIApplication uiApp = Ui.OpenSample();
            Ui.Run(uiApp, "");
            UIDocument uiDoc = uiApp.ActiveUIDocument;
            // Starting from a member of the main assembly, both the main assembly and its copy end
            // up selected.
            uiDoc.Selection.SetElementIds(new List<ElementId> { new ElementId(Ui.W2) });

            WindowShowAssembliesLogic.ShowMainAndSecondaryAssembly_Task(uiDoc);

            Assert.Equal(new[] { Ui.MainAssembly, Ui.CopyAssembly }, uiDoc.Selection.GetElementIds().Select(x => x.Value).OrderBy(x => x));
        }

        [Fact]
        public void IsolateShowsOnlyTheSelectedAssemblyAndItsMembers()
        {
            UIApplication uiApp = Ui.OpenSample();
            Ui.Run(uiApp, "");
            UIDocument uiDoc = uiApp.ActiveUIDocument;
            uiDoc.Selection.SetElementIds(new List<ElementId> { new ElementId(Ui.CopyAssembly) });
            var controller = new ElementViewControl(new DocumentContainer(uiApp, false, true));

            // The controller is passed by ref and the view is left in temporary hide/isolate mode.
            // Only the copy's member W3 stays visible, and the selection is cleared.
            WindowShowAssembliesLogic.IsolateSelectedAssemblies_Task(uiDoc, ref controller);

            View view = uiDoc.ActiveView;
            Assert.True(view.IsInTemporaryViewMode(TemporaryViewMode.TemporaryHideIsolate));
            var shown = new FilteredElementCollector(view.Document, view.Id).WhereElementIsNotElementType().Select(x => x.Id.Value).ToList();
            Assert.Contains(Ui.W3, shown);
            Assert.DoesNotContain(Ui.W2, shown);
            Assert.DoesNotContain(Ui.W1, shown);
            Assert.Empty(uiDoc.Selection.GetElementIds());
        }

        [Fact]
        public void ShowMainAssemblyOfAWallOutsideAssembliesShowsTheNoAssemblyMessageAndSelectsNothing()
        {
            UIApplication uiApp = Ui.OpenSample();
            Ui.Run(uiApp, "");
            UIDocument uiDoc = uiApp.ActiveUIDocument;
            uiDoc.Selection.QueuePick(Ui.W1.ToString());

            // A wall outside any assembly shows this exact message text and leaves the selection
            // empty.
            Answer(() => WindowShowAssembliesLogic.ShowMainAssembly_Task(uiDoc), OnMessage(text => Assert.Equal("No assembly was selected.", text)));

            Assert.Empty(uiDoc.Selection.GetElementIds());
        }

        [Fact]
        public void RebarImageOptionsAreKeptInTheWorkshopFolder()
        {
            Ui.OpenSample();
            var provider = new RebarImageOptionsProvider();
            // A fresh provider reads a width of 300 before anything is saved.
            Assert.Equal(300, provider.Get().Width);

            var options = provider.Get();
            options.Width = 640;
            options.ShowSegmentLengths = false;
            provider.Persist(options);

            // A new provider instance reads back 640 and the unticked flag, so the values come
            // from the saved XML file rather than from the first instance.
            var read = new RebarImageOptionsProvider().Get();
            Assert.Equal(640, read.Width);
            Assert.False(read.ShowSegmentLengths);
            Assert.True(File.Exists(Path.Combine(GLOBAL_PARAMETERS.GetRootFolderOfWorkshopAndDimensioning(), "RebarImageConfiguration.xml")));
        }

        [Fact]
        public void TheViewTypeOfAnAssemblyViewIsKeptOnTheView()
        {
            UIApplication uiApp = Ui.OpenSample();
            Document document = uiApp.ActiveUIDocument.Document;
            var front = (View)document.Get(Ui.FrontView);
            Assert.Equal(RevitAssemblyViewType.ElevationFront, AssemblyViewTypeInfo.GetAssemblyViewType(front));
            // Element 1 is not an assembly view, so it reads as None.
            Assert.Equal(RevitAssemblyViewType.None, AssemblyViewTypeInfo.GetAssemblyViewType((View)document.Get(1)));

            using (var tr = new Transaction(document, "view type"))
            {
                tr.Start();
                // Writing the view type changes the document, so it needs the open transaction.
                AssemblyViewTypeInfo.SetAssemblyViewType(front, RevitAssemblyViewType.ElevationBack);
                tr.Commit();
            }
            Assert.Equal(RevitAssemblyViewType.ElevationBack, AssemblyViewTypeInfo.GetAssemblyViewType(front));

            // The commands give 013's view configuration this storage: it reads the views' types through it.
            Ui.Run(uiApp, "");
            Assert.Equal(RevitAssemblyViewType.ElevationBack, AssemblyViewConfigItem.GetViewType(front));
        }
    }
}
