/*
 * Drives assembly creation, full update and partial update end to end on a sample model, with the
 * dimensioning engine and the Default configuration. Create and Update wrap the Core.Core entry
 * points, and Change puts a model edit inside the transaction Revit requires. Dialogs raised
 * during a command are answered through Answer, whose handler clicks the buttons on the form that
 * appears. Results are read back through view names, element counts and dimension texts or ids.
 * Comparing sorted dimension ids before and after a step shows whether dimensions were kept or
 * made again.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensioningConfig;
using GalvoLio.Revit.FramingDimensioning.DataAccess.Repositories;
using GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.AssemblyPartialUpdate;
using GalvoLio.Revit.SmartAssemblies.Forms;
using GalvoLio.Revit.SmartAssemblies.TMP;
using Xunit;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.SmartAssemblies.Tests
{
    /// <summary>
    /// J3 (AssemblyCreator), J4 (AssmeblyUpdater) and J5 (AssemblyPartialUpdateService) with the dimensioning engine,
    /// by the library's Default configuration: front, top, section A, 3D and parts views, dimensioned, on an A3
    /// sheet, with a gravity point.
    /// </summary>
    public class AssemblyTests
    {
        private static Document Open(out UIApplication uiApp)
        {
            uiApp = Ui.OpenSample();
            Ui.Run(uiApp, "");
            return uiApp.ActiveUIDocument.Document;
        }

        private static void Create(Document document, params long[] elementIds)
        {
            // Builds the element list from the given ids, so every id must resolve to an element
            // of the opened document.
            Core.Core.CreateAssembliesFormList(Ui.DefaultConfiguration(document), elementIds.Select(document.Get).ToList(), document,
                SmartDimensionsAvailableParametersProvider.Create(document), null);
        }

        private static void Update(Document document, long assemblyId)
        {
            // Updates just the one assembly; the second argument is passed as null here.
            Core.Core.UpdateAssemblies(new List<AssemblyInstance> { document.Assembly(assemblyId) }, null, SmartDimensionsAvailableParametersProvider.Create(document));
        }

        private static void Change(Document document, Action change)
        {
            // Revit only allows model changes inside an open transaction; the edit is committed
            // before the assembly command runs.
            using (var tr = new Transaction(document, "change"))
            {
                tr.Start();
                change();
                tr.Commit();
            }
        }

        /// <summary>
        /// Each dimension becomes its segment lengths rounded to 3 places and joined by "/", so a
        /// two-segment dimension of 3 and 5 ft reads "3/5". The list is sorted as text, which puts
        /// "10" before "3/5".
        /// </summary>
        private static List<string> DimensionLengths(View view) =>
            Ui.Dimensions(view).Select(d => string.Join("/", Ui.Lengths(d).Select(x => Math.Round(x, 3)))).OrderBy(x => x).ToList();

        /// <summary>
        /// Sorted ids let a test tell dimensions that were kept (same ids) from ones made again (no
        /// shared ids).
        /// </summary>
        private static List<long> DimensionIds(View view) => Ui.Dimensions(view).Select(x => x.Id.Value).OrderBy(x => x).ToList();

        [Fact]
        public void CreateMakesTheAssemblyItsViewsTheirDimensionsTheSheetAndTheGravityPoint()
        {
            Document document = Open(out _);

            Create(document, Ui.W1);

            // The new assembly is found through the member wall's AssemblyInstanceId, and it takes
            // the wall's name "W1".
            var assembly = (AssemblyInstance)document.GetElement(document.Get(Ui.W1).AssemblyInstanceId);
            Assert.Equal("W1", assembly.Name);
            var members = assembly.GetMemberIds().Select(document.GetElement).ToList();
            Assert.Contains(members, x => x.Id.Value == Ui.W1);
            Assert.Contains(members, x => x.Id.Value == Ui.Window);
            var gravityPoint = members.OfType<FamilyInstance>().Single(x => x.Symbol.Family.Name == "Gravity Point");

            // 90 ft³ of timber (a 20 × 10 × 0.5 wall less its 4 × 5 window) at 450 kg/m³; the window is centred
            // across the wall, and lowers the centre of gravity by 1/18 ft from the wall's middle.
            Assert.Equal(90 * Math.Pow(0.3048, 3) * 450, assembly.LookupParameter("Assembly Mass").AsDouble(), 6);
            Assert.Equal(0, assembly.LookupParameter("Gravity Point X").AsDouble(), 6);
            // Removing 10 ft³ (4 × 5 × 0.5) from a 100 ft³ wall moves the centre by −10h/90, so
            // −1/18 ft fits a window centre 0.5 ft above the wall's middle.
            Assert.Equal(-1.0 / 18, assembly.LookupParameter("Gravity Point Z").AsDouble(), 6);
            Assert.Equal(0.944, Math.Round(((LocationPoint)gravityPoint.Location).Point.Z - 4, 3));

            var info = Ui.Info(assembly);
            // The configuration's name and date are stored with the assembly, and the name is also
            // written to its "SDC" parameter.
            Assert.Equal("Default", info.ConfigurationName);
            Assert.Equal(Ui.DefaultConfiguration(document).Date, info.ConfigurationDate);
            Assert.Equal("Default", assembly.LookupParameter("SDC").AsString());

            // The bare "W1" entry is the sheet, which carries the assembly's own name; the other
            // five views are prefixed "W1 - ".
            Assert.Equal(new[] { "W1", "W1 - 3D", "W1 - Front", "W1 - Parts", "W1 - Section A", "W1 - Top" }, Ui.Views(assembly).Select(x => x.Name).OrderBy(x => x));
            Assert.IsType<ViewSchedule>(Ui.View(assembly, "Parts"));
            Assert.IsType<View3D>(Ui.View(assembly, "3D"));

            // The wall's length and height, and the window's place along and up the wall.
            Assert.Equal(new[] { "10", "20", "3/5", "8/4" }, DimensionLengths(Ui.View(assembly, "Front")));
            Assert.Equal(new[] { "10", "20", "3/5", "8/4" }, DimensionLengths(Ui.View(assembly, "Section A")));
            Assert.Equal(new[] { "0.5", "20" }, DimensionLengths(Ui.View(assembly, "Top")));
            Assert.Empty(Ui.Dimensions(Ui.View(assembly, "3D")));

            // The front view's configuration tags the members, and places spot elevations.
            var front = Ui.View(assembly, "Front");
            // Annotations are found by OwnerViewId, since tags, spot dimensions and text notes
            // belong to the view they are drawn in.
            var ownedByFront = new FilteredElementCollector(document).WhereElementIsNotElementType().Where(x => x.OwnerViewId == front.Id).ToList();
            Assert.Equal(new[] { Ui.W1, Ui.Window, gravityPoint.Id.Value }, ownedByFront.OfType<IndependentTag>().SelectMany(x => x.GetTaggedLocalElementIds()).Select(x => x.Value).OrderBy(x => x));
            Assert.Equal(2, ownedByFront.OfType<SpotDimension>().Count());
            // A note of its count on each of the view's four dimensions.
            Assert.Equal(new[] { "1x", "1x", "1x", "1x" }, ownedByFront.OfType<TextNote>().Select(x => x.Text.Trim()).OrderBy(x => x));

            var sheet = (ViewSheet)Ui.Views(assembly).Single(x => x is ViewSheet);
            var onSheet = new FilteredElementCollector(document).WhereElementIsNotElementType().Where(x => x.OwnerViewId == sheet.Id).ToList();
            // The sheet holds one family instance, the A3 title block. It has viewports for every
            // graphic view except the sheet itself, and the Parts schedule is placed as a schedule
            // instance rather than as a viewport.
            Assert.Equal("A3", onSheet.OfType<FamilyInstance>().Single().Symbol.Name);
            Assert.Equal(new[] { "W1 - 3D", "W1 - Front", "W1 - Section A", "W1 - Top" },
                onSheet.OfType<Viewport>().Select(x => document.GetElement(x.ViewId).Name).OrderBy(x => x));
            Assert.Equal(Ui.View(assembly, "Parts").Id, onSheet.OfType<ScheduleSheetInstance>().Single().ScheduleId);
        }

        [Fact]
        public void TheDimensionsFollowTheMeasureConfigurationsTheCreatorIsGiven()
        {
            Document document = Open(out _);
            var configuration = Ui.DefaultConfiguration(document);
            // Building the creator directly, rather than through Core.Core, lets the test swap in
            // its own measure configurations before creating.
            var creator = new AssemblyCreator(document, null, null, true, false, "Create", configuration, SmartDimensionsAvailableParametersProvider.Create(document));
            // The only measure configuration turns off opening and cut dimensions, so the front
            // view keeps only the overall lengths 10 and 20.
            creator.SetAllMeasureRuleConfigs(new List<MeasureConfiguration>
            {
                new MeasureConfiguration { ID = new Guid("0b5c7e21-3d4a-4f6b-9e8c-1a2b3c4d5e6f"), Name = "Overall only", OpeningDimensions = false, CutDimensions = false }
            });

            // The call is expected to return false here, yet its out parameter still yields the
            // assembly whose views are checked; no sheet is made on this path.
            Assert.False(creator.CreateAssemblyFromElements(document.Get(Ui.W1), "W1", XYZ.BasisY, out AssemblyInstance assembly));

            Assert.Equal(new[] { "10", "20" }, DimensionLengths(Ui.View(assembly, "Front")));
            Assert.DoesNotContain(Ui.Views(assembly), x => x is ViewSheet);
        }

        [Fact]
        public void TheSmartAssembliesSettingsAddNotesUnderlinedAndJoinTheDimensionsAtTheCorners()
        {
            Document document = Open(out _);
            var settings = SmartAssembliesSettingsVM.GetConfig();
            var notes = settings.DimesnionPrioritys.NotePositioningSettings;
            // Underlines above and below each note, and corner joins between dimension lines, are
            // switched on in the shared settings before creating.
            notes.PutNoteUnderlines = notes.NoteUnderlineTop = notes.NoteUnderlineBottom = true;
            notes.JoinDimensionCorners = true;
            // Renaming the opening's dimension to "Window" is what makes the opening note read "1x
            // Window" instead of "1x".
            settings.DimesnionPrioritys.Priority.Single(x => x.Item == DimensionableItemType.Opening).DimensionName = "Window";
            // After saving twice, a fresh read still has 13 priority entries and 3 selected mark
            // comments, so a second save does not add entries.
            settings.Persist();
            settings.Persist();
            Assert.Equal(13, SmartAssembliesSettingsVM.GetConfig().DimesnionPrioritys.Priority.Count);
            Assert.Equal(3, SmartAssembliesSettingsVM.GetConfig().DimesnionPrioritys.MarkComments.SelectedItems.Count);

            Create(document, Ui.W1);

            var assembly = (AssemblyInstance)document.GetElement(document.Get(Ui.W1).AssemblyInstanceId);
            var front = Ui.View(assembly, "Front");
            var owned = new FilteredElementCollector(document).WhereElementIsNotElementType().Where(x => x.OwnerViewId == front.Id).ToList();
            // A note under the bottom length (one wall) and over the window's places (one window), each underlined;
            // the top and bottom dimension lines run on to the right-hand one and meet it.
            Assert.Equal(new[] { "1x", "1x Window" }, owned.OfType<TextNote>().Select(x => x.Text.Trim()).OrderBy(x => x));
            var lines = owned.OfType<DetailLine>().Select(x => x.GeometryCurve).ToList();
            Assert.Equal(6, lines.Count);
            // The dimension lines stand 8 mm of paper (at 1:20) off the wall.
            double off = Math.Round(8 / 304.8 * 20, 4);
            // This line runs at the top dimension's height, 10 + 0.5249, from x = 12 to x = 20 +
            // 0.5249, where the right-hand dimension line stands.
            Assert.Contains(lines, x => Math.Abs(x.GetEndPoint(0).X - 12) < 1e-6 && Math.Abs(x.GetEndPoint(0).Z - (10 + off)) < 1e-4
                && Math.Abs(x.GetEndPoint(1).X - (20 + off)) < 1e-4 && Math.Abs(x.GetEndPoint(1).Z - (10 + off)) < 1e-4);
            // The top view gets exactly one text note of its own.
            Assert.Single(new FilteredElementCollector(document).OfClass(typeof(TextNote)).Cast<TextNote>().Where(x => x.OwnerViewId == Ui.View(assembly, "Top").Id));
        }

        [Fact]
        public void UpdateAfterTheWallIsLengthenedMeasuresTheNewLength()
        {
            Document document = Open(out _);
            var assembly = document.Assembly(Ui.MainAssembly);
            // The sample's front view starts without dimensions, so any found after the update
            // were made by it.
            Assert.Empty(Ui.Dimensions((View)document.Get(Ui.FrontView)));
            // W2 is redrawn from x = 0 to x = 16, so the new length is 16 ft, and 16 × 10 × 0.5
            // gives the 80 ft³ checked below.
            Change(document, () => ((LocationCurve)document.Get(Ui.W2).Location).Curve = Line.CreateBound(new XYZ(0, 10, 0), new XYZ(16, 10, 0)));

            Update(document, Ui.MainAssembly);

            // The front view is kept, the missing views are made, and all are dimensioned by the wall's new length.
            Assert.Equal(Ui.FrontView, Ui.View(assembly, "Front").Id.Value);
            Assert.Equal(new[] { "10", "16" }, DimensionLengths(Ui.View(assembly, "Front")));
            Assert.Equal(new[] { "0.5", "16" }, DimensionLengths(Ui.View(assembly, "Top")));
            // Traced: 80 × 0.3048³ = 2.2653 m³, and 2.2653 × 450 ≈ 1019.4 kg.
            Assert.Equal(80 * Math.Pow(0.3048, 3) * 450, assembly.LookupParameter("Assembly Mass").AsDouble(), 6);
            var info = Ui.Info(assembly);
            Assert.Equal(Ui.DefaultConfiguration(document).Date, info.ConfigurationDate);
            // The stored update time moves past the one the sample assembly started with.
            Assert.True(info.Updated > new DateTime(2025, 6, 1));
            Assert.Single(Ui.Views(assembly).OfType<ViewSheet>());

            // A second update keeps the sheet and the views, and makes the dimensions again.
            var views = Ui.Views(assembly).Select(x => x.Id.Value).OrderBy(x => x).ToList();
            var dimensions = DimensionIds(Ui.View(assembly, "Front"));
            Update(document, Ui.MainAssembly);
            Assert.Equal(views, Ui.Views(assembly).Select(x => x.Id.Value).OrderBy(x => x));
            Assert.Equal(new[] { "10", "16" }, DimensionLengths(Ui.View(assembly, "Front")));
            // A second update keeps every view id but makes new dimensions; none of the old
            // dimension ids remain.
            Assert.Empty(DimensionIds(Ui.View(assembly, "Front")).Intersect(dimensions));
        }

        [Fact]
        public void PartialUpdateMakesAgainOnlyTheDimensionsOfTheChosenViews()
        {
            Document document = Open(out UIApplication uiApp);
            // A full update first gives every view dimensions, so the partial update has old ids
            // to compare against.
            Update(document, Ui.MainAssembly);
            var assembly = document.Assembly(Ui.MainAssembly);
            var front = DimensionIds(Ui.View(assembly, "Front"));
            var top = DimensionIds(Ui.View(assembly, "Top"));
            uiApp.ActiveUIDocument.Selection.SetElementIds(new List<ElementId> { assembly.Id });

            // The command opens the partial-update form. The handler leaves Dimensions ticked only
            // on Top and presses OK, while the outer lambda checks the command's result.
            Answer(() => Assert.Equal(Result.Succeeded, new Commands.cPartialUpdateAssembly().Start(uiApp, null, false)), On<AssemblyPartialUpdateForm>(form =>
            {
                // The form lists the assembly's five views in this fixed order.
                Assert.Equal(new[] { "Front", "Top", "Section A", "3D", "Parts" }, form.dataGridViewViews.Rows.Cast<System.Windows.Forms.DataGridViewRow>().Select(x => (string)x.Cells["View"].Value));
                foreach (System.Windows.Forms.DataGridViewRow row in form.dataGridViewViews.Rows)
                    if ((string)row.Cells["View"].Value != "Top")
                        row.Cells["Dimensions"].Value = false;
                form.buttonOk.PerformClick();
            }));

            // Unticked views keep their dimensions and their two spot elevations unchanged.
            Assert.Equal(front, DimensionIds(Ui.View(assembly, "Front")));
            Assert.Equal(2, new FilteredElementCollector(document).OfClass(typeof(SpotDimension)).Cast<SpotDimension>().Count(x => x.OwnerViewId == Ui.View(assembly, "Front").Id));
            // Top gets its two dimensions again under fresh ids, and the command clears the
            // selection when it ends.
            Assert.Equal(2, DimensionIds(Ui.View(assembly, "Top")).Count);
            Assert.Empty(DimensionIds(Ui.View(assembly, "Top")).Intersect(top));
            Assert.Empty(uiApp.ActiveUIDocument.Selection.GetElementIds());
        }

        [Fact]
        public void PartialUpdateOfAnAssemblyAndACopyWithoutConfigurationAsksForTheCopysAndUpdatesTheAssembly()
        {
            Document document = Open(out UIApplication uiApp);
            // Two assemblies are selected, the main one and its copy, so the command must handle a
            // mix of configured and unconfigured assemblies.
            uiApp.ActiveUIDocument.Selection.SetElementIds(new List<ElementId> { new ElementId(Ui.MainAssembly), new ElementId(Ui.CopyAssembly) });

            // The copy has no configuration: the update asks for one, and is told none.
            Answer(() =>
                Answer(() => Assert.Equal(Result.Succeeded, new Commands.cPartialUpdateAssembly().Start(uiApp, null, false)), On<AssemblyPartialUpdateForm>(form =>
                {
                    // Every row shown carries the Default configuration.
                    Assert.Equal(new[] { "Default" }, form.dataGridViewViews.Rows.Cast<System.Windows.Forms.DataGridViewRow>().Select(x => (string)x.Cells["Configuration"].Value).Distinct());
                    form.buttonOk.PerformClick();
                })), On<WorkshopDrawingForm>(form => form.buttonCancel.PerformClick()));

            // Only the main assembly is updated, to its 12 ft length; the cancelled prompt leaves
            // the copy without views.
            Assert.Equal(new[] { "10", "12" }, DimensionLengths(Ui.View(document.Assembly(Ui.MainAssembly), "Front")));
            Assert.Empty(Ui.Views(document.Assembly(Ui.CopyAssembly)));
        }

        [Fact]
        public void PartialUpdateCancelledChangesNothing()
        {
            Document document = Open(out UIApplication uiApp);
            uiApp.ActiveUIDocument.Selection.SetElementIds(new List<ElementId> { new ElementId(Ui.MainAssembly) });
            // The element count before and after is the test's measure of "nothing changed".
            int elements = new FilteredElementCollector(document).WhereElementIsNotElementType().Count();

            Answer(() => Assert.Equal(Result.Cancelled, new Commands.cPartialUpdateAssembly().Start(uiApp, null, false)), On<AssemblyPartialUpdateForm>(form => form.buttonCancel.PerformClick()));

            Assert.Equal(elements, new FilteredElementCollector(document).WhereElementIsNotElementType().Count());
            // The assembly's stored update time is untouched when the form is cancelled.
            Assert.Equal(new DateTime(2025, 6, 1), Ui.Info(document.Assembly(Ui.MainAssembly)).Updated);
        }

        [Fact]
        public void PartialUpdateWithNoAssemblyPickedFails()
        {
            Document document = Open(out UIApplication uiApp);
            // Pressing Esc at the pick prompt makes the partial update return Failed; Disassemble
            // returns Cancelled in the same case.
            uiApp.ActiveUIDocument.Selection.QueuePick("Esc");

            Assert.Equal(Result.Failed, new Commands.cPartialUpdateAssembly().Start(uiApp, null, false));
        }

        [Fact]
        public void UpdateOfAnAssemblyWhoseConfigurationIsGoneAsksForOneAndUpdatesByIt()
        {
            Document document = Open(out _);
            var assembly = document.Assembly(Ui.MainAssembly);
            // Stores a configuration name, "Gone", that is not in the library, so the update must
            // ask for a configuration before doing anything.
            Change(document, () => new GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ExtendedData.AssemblyInfo(new DateTime(2025, 6, 1), new DateTime(2025, 6, 1), "Gone", "-1").Persist(assembly));

            Answer(() => Update(document, Ui.MainAssembly), On<WorkshopDrawingForm>(form =>
            {
                // The prompt's combo box starts on "Default", and accepting it re-links the
                // assembly to Default.
                Assert.Equal("Default", form.comboBoxConfiguration.Text);
                form.buttonOk.PerformClick();
            }));

            Assert.Equal("Default", Ui.Info(assembly).ConfigurationName);
            Assert.Equal(new[] { "10", "12" }, DimensionLengths(Ui.View(assembly, "Front")));
        }

        [Fact]
        public void UpdateOfAnAssemblyWhoseConfigurationIsGoneCancelledChangesNothing()
        {
            Document document = Open(out _);
            var assembly = document.Assembly(Ui.MainAssembly);
            Change(document, () => new GalvoLio.Revit.FramingExtensions4D.Classes.WorkShop.ExtendedData.AssemblyInfo(new DateTime(2025, 6, 1), new DateTime(2025, 6, 1), "Gone", "-1").Persist(assembly));
            int elements = new FilteredElementCollector(document).WhereElementIsNotElementType().Count();

            // Cancelling the prompt leaves the stored "Gone" name and the element count as they
            // were.
            Answer(() => Update(document, Ui.MainAssembly), On<WorkshopDrawingForm>(form => form.buttonCancel.PerformClick()));

            Assert.Equal("Gone", Ui.Info(assembly).ConfigurationName);
            Assert.Equal(elements, new FilteredElementCollector(document).WhereElementIsNotElementType().Count());
        }

        [Fact]
        public void CreateWithNoConfigurationMakesNothing()
        {
            Document document = Open(out _);
            int elements = new FilteredElementCollector(document).WhereElementIsNotElementType().Count();

            // A null configuration makes nothing: no elements are added and W1 stays outside any
            // assembly.
            Core.Core.CreateAssembliesFormList(null, new List<Element> { document.Get(Ui.W1) }, document, SmartDimensionsAvailableParametersProvider.Create(document), null);

            Assert.Equal(elements, new FilteredElementCollector(document).WhereElementIsNotElementType().Count());
            Assert.Equal(ElementId.InvalidElementId, document.Get(Ui.W1).AssemblyInstanceId);
        }

        [Fact]
        public void CreateWhenTheNameIsTakenGivesTheNewAssemblyItsOwnName()
        {
            Document document = Open(out _);
            // Giving W1 the mark "W2" makes its name clash with the main assembly, which already
            // uses W2.
            Change(document, () => document.Get(Ui.W1).SetParameterValue(BuiltInParameter.ALL_MODEL_MARK, "W2"));

            Create(document, Ui.W1, Ui.W4);

            var assembly = (AssemblyInstance)document.GetElement(document.Get(Ui.W1).AssemblyInstanceId);
            // The new assembly gets another type name, the main assembly keeps W2 and its member,
            // and W4 is still created under its own mark.
            Assert.NotEqual("W2", assembly.AssemblyTypeName);
            Assert.Equal("W2", document.Assembly(Ui.MainAssembly).AssemblyTypeName);
            Assert.Equal(new ElementId(Ui.MainAssembly), document.Get(Ui.W2).AssemblyInstanceId);
            Assert.Equal("W4", ((AssemblyInstance)document.GetElement(document.Get(Ui.W4).AssemblyInstanceId)).AssemblyTypeName);
        }

        [Fact]
        public void CreateWhenTheNameCannotBeGivenAsksAndCancellingStopsTheRest()
        {
            Document document = Open(out _);
            // The mark "W1:A" cannot become an assembly name, so creating W1 raises a MessageBoxEx
            // that quotes the mark.
            Change(document, () => document.Get(Ui.W1).SetParameterValue(BuiltInParameter.ALL_MODEL_MARK, "W1:A"));

            Answer(() => Create(document, Ui.W1, Ui.W4), OnNamed("MessageBoxEx", form =>
            {
                // Cancel stops the whole run, so W4, queued after W1, is never assembled.
                Assert.Contains("W1:A", form.Controls[0].Controls[0].Text);
                ((System.Windows.Forms.Button)form.Controls.Find("Cancel", true).Single()).PerformClick();
            }));

            Assert.Equal(ElementId.InvalidElementId, document.Get(Ui.W4).AssemblyInstanceId);
        }

        [Fact]
        public void CreateWhenTheNameCannotBeGivenAsksAndContinuingCreatesTheRest()
        {
            Document document = Open(out _);
            Change(document, () => document.Get(Ui.W1).SetParameterValue(BuiltInParameter.ALL_MODEL_MARK, "W1:A"));

            // Continue skips the failed name and goes on, so W4 is still assembled as "W4".
            Answer(() => Create(document, Ui.W1, Ui.W4), OnNamed("MessageBoxEx", form => ((System.Windows.Forms.Button)form.Controls.Find("Continue", true).Single()).PerformClick()));

            Assert.Equal("W4", ((AssemblyInstance)document.GetElement(document.Get(Ui.W4).AssemblyInstanceId)).AssemblyTypeName);
        }
    }
}
