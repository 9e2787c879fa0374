/*
 * Tests the assemblies browser in create mode on walls and in update mode on assemblies. Each test
 * reopens the sample through Ui.OpenSample and opens the browser with Panel.Open. Inside the
 * callback it checks rows, states and enabled buttons, and clicks panel buttons, which run their
 * handlers synchronously. Once the form has closed, it checks the resulting assemblies, views and
 * active view in the document.
 */
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.Revit.SmartAssemblies.Core;
using Xunit;

namespace GalvoLio.Revit.SmartAssemblies.Tests
{
    /// <summary>
    /// J1: the assemblies browser and its panel, for creating assemblies of walls and for updating assemblies.
    /// </summary>
    public class PanelTests
    {
        [Fact]
        public void CreatePanelListsTheWallsAndCreatesTheAssemblyOfTheSelectedOne()
        {
            // Each test opens the sample anew, so W1 starts without an assembly and W2's assembly
            // starts out of date.
            UIApplication uiApp = Ui.OpenSample();
            Document document = uiApp.ActiveUIDocument.Document;
            Panel.Open(uiApp, false, BuiltInCategory.OST_Walls, (form, panel) =>
            {
                Assert.Equal(new[] { Ui.W1, Ui.W2, Ui.W3, Ui.W4 }, Panel.Listed(form).OrderBy(x => x));
                // W1 has no assembly, so its row carries no assembly data. W2 sits in assembly 71,
                // whose configuration date is older, so it shows as NeedUpdate.
                Assert.Null(Panel.Data(form, Ui.W1));
                Assert.Equal(AssemblyChangeType.NeedUpdate, Panel.Data(form, Ui.W2).ChangeType);
                Assert.Equal("Default", panel.comboBoxCurrentWTC.SelectedValue);

                // Selecting a wall without an assembly together with one inside an assembly must
                // turn Create off.
                Panel.Select(form, Ui.W1, Ui.W2);
                Assert.DoesNotContain("buttonCreateAssemblies", Panel.Enabled(panel));
                Panel.Select(form, Ui.W1);
                Assert.Equal("buttonCreateAssemblies buttonRecalculateAssemblies", Panel.Enabled(panel));

                // After the click, W1's row must carry fresh assembly data that is already up to
                // date.
                panel.buttonCreateAssemblies.PerformClick();

                var data = Panel.Data(form, Ui.W1);
                Assert.NotNull(data);
                Assert.Equal(AssemblyChangeType.UpToDate, data.ChangeType);
            });
            // These checks run after the form has closed, against the document. W1 now belongs to
            // a real assembly that is named after it.
            var assembly = document.Get(Ui.W1).AssemblyInstanceId;
            Assert.NotEqual(ElementId.InvalidElementId, assembly);
            Assert.Equal("W1", document.GetElement(assembly).Name);
        }

        [Fact]
        public void UpdatePanelListsTheAssembliesWithAConfigurationAndUpdatesTheOutOfDateOne()
        {
            UIApplication uiApp = Ui.OpenSample();
            Document document = uiApp.ActiveUIDocument.Document;
            // The update stamp is taken before the browser opens, so the later check proves the
            // Update button rewrote it.
            var before = Ui.Info(document.Assembly(Ui.MainAssembly)).Updated;
            Panel.Open(uiApp, true, BuiltInCategory.OST_Assemblies, (form, panel) =>
            {
                // Only assembly 71 is expected in update mode. Its copy, 73, must not be listed.
                Assert.Equal(new[] { Ui.MainAssembly }, Panel.Listed(form));
                Assert.Equal("W2", Panel.Rows(form).Single().Cells["Assembly Name"].Value);
                Panel.Select(form, Ui.MainAssembly);
                // An out-of-date assembly enables the four update-side buttons, but neither Create
                // nor Go to sheet.
                Assert.Equal("buttonUpdateAssemblies buttonEditWDCType buttonUpdateToCurentWDCType buttonRecalculateAssemblies", Panel.Enabled(panel));

                panel.buttonUpdateAssemblies.PerformClick();

                Assert.Equal(AssemblyChangeType.UpToDate, Panel.Data(form, Ui.MainAssembly).ChangeType);
                // Once the assembly is up to date, Go to sheet becomes available and Update does
                // not.
                Panel.Select(form, Ui.MainAssembly);
                Assert.Contains("buttonGoToSheet", Panel.Enabled(panel));
                Assert.DoesNotContain("buttonUpdateAssemblies", Panel.Enabled(panel));

                panel.buttonGoToSheet.PerformClick();
            });
            var assembly = document.Assembly(Ui.MainAssembly);
            // The strict comparison requires the Update button to have written a newer stamp.
            Assert.True(Ui.Info(assembly).Updated > before);
            // Both sides are sorted, so only the set of six view names counts, each derived from
            // the assembly name "W2".
            Assert.Equal(new[] { "W2 - 3D", "W2 - Front", "W2 - Parts", "W2 - Section A", "W2 - Top", "W2" }.OrderBy(x => x),
                Ui.Views(assembly).Select(x => x.Name).OrderBy(x => x));
            // Go to sheet must leave a sheet of this same assembly active.
            Assert.IsType<ViewSheet>(document.ActiveView);
            Assert.Equal(assembly.Id, document.ActiveView.AssociatedAssemblyInstanceId);
        }

        [Fact]
        public void RecalculateAndUpdateToTheCurrentConfigurationUpdateEvenAnUpToDateAssembly()
        {
            UIApplication uiApp = Ui.OpenSample();
            Document document = uiApp.ActiveUIDocument.Document;
            Panel.Open(uiApp, true, BuiltInCategory.OST_Assemblies, (form, panel) =>
            {
                Panel.Select(form, Ui.MainAssembly);
                // Recalculate is expected to work on a selected assembly. Its stamp is read right
                // afterwards to compare with the next update.
                panel.buttonRecalculateAssemblies.PerformClick();
                var recalculated = Ui.Info(document.Assembly(Ui.MainAssembly)).Updated;
                Assert.Equal(AssemblyChangeType.UpToDate, Panel.Data(form, Ui.MainAssembly).ChangeType);

                Panel.Select(form, Ui.MainAssembly);
                panel.buttonUpdateToCurentWDCType.PerformClick();
                // Using >= lets the second update keep the same stamp. The configuration name must
                // still end up as the current one, "Default".
                Assert.True(Ui.Info(document.Assembly(Ui.MainAssembly)).Updated >= recalculated);
                Assert.Equal("Default", Ui.Info(document.Assembly(Ui.MainAssembly)).ConfigurationName);
            });
            // After two updates the assembly still has one sheet, so the updates did not pile up
            // sheets.
            Assert.Single(Ui.Views(document.Assembly(Ui.MainAssembly)).OfType<ViewSheet>());
        }

        [Fact]
        public void EditingTheConfigurationSavedShowsTheAssembliesItLeavesOutOfDate()
        {
            UIApplication uiApp = Ui.OpenSample();
            Panel.Open(uiApp, true, BuiltInCategory.OST_Assemblies, (form, panel) =>
            {
                Panel.Select(form, Ui.MainAssembly);
                // Recalculating first makes the assembly up to date, so the later NeedUpdate can
                // only come from saving the edited configuration.
                panel.buttonRecalculateAssemblies.PerformClick();
                Assert.Equal(AssemblyChangeType.UpToDate, Panel.Data(form, Ui.MainAssembly).ChangeType);

                Panel.Select(form, Ui.MainAssembly);
                // Pressing OK in the configuration dialog saves it, and that marks its assemblies
                // out of date.
                Answer(() => panel.buttonEditWDCType.PerformClick(), On<Forms.WorkshopDrawingForm>(dialog => dialog.buttonOk.PerformClick()));

                Assert.Equal(AssemblyChangeType.NeedUpdate, Panel.Data(form, Ui.MainAssembly).ChangeType);
                Panel.Select(form, Ui.MainAssembly);
                Assert.Contains("buttonUpdateAssemblies", Panel.Enabled(panel));
            });
        }

        [Fact]
        public void EditingTheConfigurationCancelledChangesNothing()
        {
            UIApplication uiApp = Ui.OpenSample();
            Document document = uiApp.ActiveUIDocument.Document;
            // This stamp is compared at the end to show that cancelling the dialog wrote nothing.
            var before = Ui.Info(document.Assembly(Ui.MainAssembly)).Updated;
            Panel.Open(uiApp, true, BuiltInCategory.OST_Assemblies, (form, panel) =>
            {
                Panel.Select(form, Ui.MainAssembly);
                Answer(() => panel.buttonEditWDCType.PerformClick(), On<Forms.WorkshopDrawingForm>(dialog =>
                {
                    Assert.Equal("Default", dialog.comboBoxConfiguration.Text);
                    dialog.buttonCancel.PerformClick();
                }));
                // The assembly was already out of date from the sample, and cancelling leaves that
                // state as it was.
                Assert.Equal(AssemblyChangeType.NeedUpdate, Panel.Data(form, Ui.MainAssembly).ChangeType);
            });
            Assert.Equal(before, Ui.Info(document.Assembly(Ui.MainAssembly)).Updated);
        }
    }
}
