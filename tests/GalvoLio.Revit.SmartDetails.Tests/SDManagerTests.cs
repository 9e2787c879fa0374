/*
 * Tests the SmartDetails browser and its SDManager panel, in both the manager and the
 * update-manager commands. Run starts the chosen command and hands the open form and the static
 * SmartDetailsModifyForm.sdManager panel to a callback. It then closes the form and returns the
 * document for checks after the fact. The helpers find rows by their "Mark" cell. They read each
 * row's state from the ChangeType of its assembly data, where null means the row has no details
 * data. They compare family instance positions as XYZ strings, so points must match exactly rather
 * than within a tolerance.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.Extentions.Common.Controls;
using GalvoLio.Revit.Extentions.Common.Forms;
using GalvoLio.Revit.SmartDetails.Commands;
using GalvoLio.Revit.SmartDetails.Forms;
using GalvoLio.Revit.SmartDetails.HelperClasses;
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;

namespace GalvoLio.Revit.SmartDetails.Tests
{
    /// <summary>
    /// The SmartDetails browser with its SDManager panel on the sample model: B1 and B2 without details, B3 up to
    /// date, B4 moved since its details were inserted, B5 with details of a deleted configuration.
    /// </summary>
    public class SDManagerTests
    {
        /// <summary>
        /// When uiApp is passed in, the sample is not reopened. Tests use this to change the model
        /// or the repository first and keep that change.
        /// </summary>
        private static Document Run(Action<MODIFY2_TEST, SDManager> act, bool isUpdate = false, UIApplication uiApp = null)
        {
            uiApp = uiApp ?? Ui.OpenSample();
            UIApplication app = uiApp;
            Answer(() =>
            {
                // isUpdate picks the update manager command. Either command must report Succeeded.
                Result result = isUpdate ? new cSmartDetailsUpdateManager().Start(app, null, false) : new cSmartDetailsManager().Start(app, null, false);
                Assert.Equal(Result.Succeeded, result);
            }, On<MODIFY2_TEST>(form =>
            {
                act(form, SmartDetailsModifyForm.sdManager);
                form.Close();
            }));
            return uiApp.ActiveUIDocument.Document;
        }

        private static List<DataGridViewRow> Rows(MODIFY2_TEST form)
        {
            return form.elementBrowser.bidBrowser.dataGridView.Rows.Cast<DataGridViewRow>().ToList();
        }

        private static void Select(MODIFY2_TEST form, params string[] marks)
        {
            form.elementBrowser.bidBrowser.dataGridView.ClearSelection();
            // Each cell value is compared as an object with string equality, so a non-string or
            // empty Mark never matches. Marks without a row are ignored.
            foreach (DataGridViewRow row in Rows(form).Where(x => marks.Contains(x.Cells["Mark"].Value)))
                row.Selected = true;
        }

        private static ElementChangeType? State(MODIFY2_TEST form, string mark)
        {
            // Single throws unless exactly one row has the mark.
            var info = (ElementInfoCS)Rows(form).Single(x => (string)x.Cells["Mark"].Value == mark).Cells["AGAElementHid"].Value;
            // The result is null when the row's additional data is absent or of another type. In
            // the sample, B1 and B2 read as null because they have no details.
            return (info.AdditionalData as AssemblyDataForMoifyForm)?.ChangeType;
        }

        private static List<FamilyInstance> Instances(Document document, string typeName)
        {
            // Instances are matched on their type (symbol) name, not on their family name.
            return new FilteredElementCollector(document).OfClass(typeof(FamilyInstance)).Cast<FamilyInstance>().Where(x => x.Symbol.Name == typeName).ToList();
        }

        private static List<string> DetailPoints(Document document, string typeName)
        {
            // The cast assumes point-based instances, so a curve-based one would make it throw.
            return Instances(document, typeName).Select(x => ((LocationPoint)x.Location).Point.ToString()).ToList();
        }

        private static string P(double x, double y, double z)
        {
            // P builds the string the same way DetailPoints does, so an expected point and an
            // actual point match only when their coordinates are identical.
            return new XYZ(x, y, z).ToString();
        }

        private static string Enabled(SDManager panel)
        {
            // Only these five buttons are reported, in this order. Delete details is left out.
            var buttons = new[] { panel.buttonCreateAssemblies, panel.buttonUpdateAssemblies, panel.buttonEditWDCType, panel.buttonUpdateToCurentWDCType, panel.buttonUpdateByGeometry };
            return string.Join(" ", buttons.Where(x => x.Enabled).Select(x => x.Name));
        }

        [Fact]
        public void PanelListsTheFramingWithItsStatesAndInsertsDetailsWithAGravityPoint()
        {
            Document document = Run((form, panel) =>
            {
                // The rows are not sorted before comparing, so the grid order B1 to B5 is part of
                // the expectation.
                Assert.Equal(new[] { "B1", "B2", "B3", "B4", "B5" }, Rows(form).Select(x => (string)x.Cells["Mark"].Value));
                Assert.Equal(new ElementChangeType?[] { null, null, ElementChangeType.UpToDate, ElementChangeType.GeometryChanged, ElementChangeType.ConfigurationDeleted },
                    new[] { "B1", "B2", "B3", "B4", "B5" }.Select(x => State(form, x)));
                Assert.Equal("Beam connectors", panel.comboBoxCurrentWTC.SelectedValue);
                // The second control in the colour legend must carry the "Up to date" label.
                Assert.Equal("Up to date", panel.Controls.Find("flowLayoutPanelColorValues", true)[0].Controls[1].Text);

                Select(form, "B1");
                panel.checkBoxGravityPoint.Checked = true;
                panel.buttonCreateAssemblies.PerformClick();
                // Only the selected B1 changes state, to the gravity-point variant. B2 keeps no
                // data.
                Assert.Equal(ElementChangeType.UpToDateWithGravityPoint, State(form, "B1"));
                Assert.Null(State(form, "B2"));
            });
            // The hangers sit at x = 0 and x = 20, and the one gravity point at x = 10, midway
            // between them at the same y and z.
            Assert.Contains(P(20, 0, 10), DetailPoints(document, "Beam Hanger"));
            Assert.Contains(P(0, 0, 10), DetailPoints(document, "Beam Hanger"));
            Assert.Equal(new[] { P(10, 0, 10) }, DetailPoints(document, "Gravity Point"));
            IHInfo info = IHInfo.GetPersisted(document.Get(50));
            Assert.Equal("Beam connectors", info.ConfigurationName);
            // The element's persisted data must point at the inserted gravity point instance
            // through its UniqueId.
            Assert.Equal(Instances(document, "Gravity Point")[0].UniqueId, info.ElementGravityPoint.InsertedGravityPointGuid);
        }

        [Fact]
        public void ButtonsFollowTheSelection()
        {
            Run((form, panel) =>
            {
                // Two rows without details enable only Create.
                Select(form, "B1", "B2");
                Assert.Equal("buttonCreateAssemblies", Enabled(panel));
                Select(form, "B3");
                // With B3 and B4 together, Edit turns off but the other update buttons stay on.
                Assert.Equal("buttonUpdateAssemblies buttonEditWDCType buttonUpdateToCurentWDCType buttonUpdateByGeometry", Enabled(panel));
                Select(form, "B3", "B4");
                Assert.Equal("buttonUpdateAssemblies buttonUpdateToCurentWDCType buttonUpdateByGeometry", Enabled(panel));
                // A mix of a row with details and one without leaves every reported button off.
                Select(form, "B1", "B3");
                Assert.Equal("", Enabled(panel));
            });
        }

        [Fact]
        public void UpdatesPlaceTheDetailsWhereTheElementIsAndWithTheChosenConfiguration()
        {
            Document document = Run((form, panel) =>
            {
                Select(form, "B4");
                // Updating by geometry replaces B4's hanger. Instance 63 is deleted and a new one
                // stands at (20, 24, 10).
                panel.buttonUpdateByGeometry.PerformClick();
                Assert.Equal(ElementChangeType.UpToDate, State(form, "B4"));

                // The configuration is chosen before B5 is selected and updated, so the update
                // applies Post bases.
                panel.comboBoxCurrentWTC.SelectedValue = "Post bases";
                Select(form, "B5");
                panel.buttonUpdateToCurentWDCType.PerformClick();
                Assert.Equal(ElementChangeType.UpToDate, State(form, "B5"));
            });
            Assert.Null(document.Get(63));
            Assert.Contains(P(20, 24, 10), DetailPoints(document, "Beam Hanger"));
            Assert.Null(document.Get(64));
            Assert.Equal(new[] { P(0, 32, 10), P(20, 32, 10) }, DetailPoints(document, "Post Base"));
            Assert.Equal("Post bases", IHInfo.GetPersisted(document.Get(54)).ConfigurationName);
        }

        [Fact]
        public void UpdateModeListsTheElementsWithDetailsAndDeletesThem()
        {
            Document document = Run((form, panel) =>
            {
                // Update mode lists only the rows that have details and hides Create.
                Assert.Equal(new[] { "B3", "B4", "B5" }, Rows(form).Select(x => (string)x.Cells["Mark"].Value));
                Assert.False(panel.buttonCreateAssemblies.Visible);
                Select(form, "B3");
                // Deleting B3's details removes its row, its detail instances 60 and 61, and the
                // data persisted on element 52.
                panel.buttonDeletaDetails.PerformClick();
                Assert.Equal(new[] { "B4", "B5" }, Rows(form).Select(x => (string)x.Cells["Mark"].Value));
            }, true);
            Assert.Null(document.Get(60));
            Assert.Null(document.Get(61));
            Assert.Null(IHInfo.GetPersisted(document.Get(52)));
        }

        [Fact]
        public void EditedConfigurationMakesItsElementsNeedAnUpdate()
        {
            Document document = Run((form, panel) =>
            {
                Select(form, "B3");
                Answer(() => panel.buttonEditWDCType.PerformClick(), On<FormRuleParameters>(dialog =>
                {
                    // The first rule row's second cell is changed to "Post Base" before OK is
                    // pressed.
                    dialog.dgData.Rows[0].Cells[1].Value = "Post Base";
                    ((Button)dialog.Controls.Find("buttonOK", true)[0]).PerformClick();
                }));
                // Saving the edited configuration makes the element that uses it need an update.
                Assert.Equal(ElementChangeType.NeedUpdate, State(form, "B3"));
                Select(form, "B3");
                panel.buttonUpdateAssemblies.PerformClick();
                Assert.Equal(ElementChangeType.UpToDate, State(form, "B3"));
            });
            Assert.Equal(new[] { P(0, 16, 10), P(20, 16, 10) }, DetailPoints(document, "Post Base"));
            var saved = SmartDetailsConfigurationRepository.GetRepository().GetConfigByName("Beam connectors");
            // The saved configuration carries revision 1 after this single edit.
            Assert.Equal(1, saved.Revision);
        }

        [Fact]
        public void AnActionsWarningsShowAndHideWhenTheNextHasNone()
        {
            UIApplication uiApp = Ui.OpenSample();
            SmartDetailsConfigurationRepository repository = SmartDetailsConfigurationRepository.GetRepository();
            // The repository is changed and saved before Run, and the same uiApp is passed on so
            // the sample is not reopened over the change.
            repository.GetConfigByName("Beam connectors").DetailTypeName = "Hanger 2";
            repository.Save();
            Document document = Run((form, panel) =>
            {
                Select(form, "B1");
                panel.buttonCreateAssemblies.PerformClick();
                // An insert that fails reports the missing family type in the panel and leaves B1
                // without data.
                Assert.Equal("The family type is not in the model: 'Hanger 2'", panel.errorTextBox.Text);
                Assert.True(panel.errorTextBox.Visible);
                Assert.Null(State(form, "B1"));

                panel.comboBoxCurrentWTC.SelectedValue = "Post bases";
                Select(form, "B1");
                panel.buttonCreateAssemblies.PerformClick();
                // The next insert has no warning, so the warning box is hidden again.
                Assert.False(panel.errorTextBox.Visible);
            }, false, uiApp);
            Assert.Equal("Post bases", IHInfo.GetPersisted(document.Get(50)).ConfigurationName);
        }

        [Fact]
        public void InsertingOnAnElementWithDetailsReplacesItsDetailsAndGravityPoint()
        {
            UIApplication uiApp = Ui.OpenSample();
            Document document = Run((form, panel) =>
            {
                Select(form, "B1");
                panel.checkBoxGravityPoint.Checked = true;
                panel.buttonCreateAssemblies.PerformClick();
            }, false, uiApp);
            var elements = new ElementSet();
            elements.Insert(document.Get(50));
            elements.Insert(document.Get(52));
            string message = "";
            // Inserting again on 50 and 52 removes the gravity point and the old instances 60 and
            // 61. It leaves eight hangers in total.
            Assert.Equal(Result.Succeeded, cInsertDetails.Start(uiApp, ref message, elements, null, false));
            Assert.Empty(Instances(document, "Gravity Point"));
            Assert.Null(document.Get(60));
            Assert.Null(document.Get(61));
            Assert.Equal(8, Instances(document, "Beam Hanger").Count);
        }

        [Fact]
        public void DeletingAnElementsLastDetailsDeletesItsDetailsData()
        {
            UIApplication uiApp = Ui.OpenSample();
            uiApp.ActiveUIDocument.Selection.SetElementIds(new List<ElementId> { new ElementId(60), new ElementId(61), new ElementId(62) });
            // Deleting 60, 61 and 62 removes every detail of 52, so its data goes. Element 53
            // loses only 62 and keeps 63.
            Assert.Equal(Result.Succeeded, new cDeleteBySelected().Start(uiApp, null, false));
            Document document = uiApp.ActiveUIDocument.Document;
            Assert.Null(IHInfo.GetPersisted(document.Get(52)));
            Assert.Equal(new[] { new ElementId(63) }, IHInfo.GetPersisted(document.Get(53)).DetailIds);
        }

        [Fact]
        public void DetailsDataCopiedWithAnElementLeavesTheOriginalsDetails()
        {
            UIApplication uiApp = Ui.OpenSample();
            Document document = uiApp.ActiveUIDocument.Document;
            // Revit requires an open transaction to change the document, so B3's data is copied
            // onto 51 inside one.
            using (var transaction = new Transaction(document, "copy"))
            {
                transaction.Start();
                IHInfo.GetPersisted(document.Get(52)).Persist(document.Get(51));
                transaction.Commit();
            }
            Run((form, panel) =>
            {
                // B2 now carries copied data, so it shows ElementWithCopieSchema. Updating it
                // gives B2 its own hanger at (20, 8, 10) and leaves B3's instances 60 and 61 in
                // place.
                Assert.Equal(ElementChangeType.ElementWithCopieSchema, State(form, "B2"));
                Select(form, "B2");
                panel.buttonUpdateAssemblies.PerformClick();
                Assert.Equal(ElementChangeType.UpToDate, State(form, "B2"));
                Assert.Equal(ElementChangeType.UpToDate, State(form, "B3"));
            }, false, uiApp);
            Assert.NotNull(document.Get(60));
            Assert.NotNull(document.Get(61));
            Assert.Contains(P(20, 8, 10), DetailPoints(document, "Beam Hanger"));
        }

        [Fact]
        public void AnEditedCellIsWrittenToTheElement()
        {
            Document document = Run((form, panel) =>
            {
                DataGridView grid = form.elementBrowser.bidBrowser.dataGridView;
                grid.Rows[0].Cells["Comments"].Value = "checked";
                // An empty ErrorText shows the edit was accepted without an error on the cell.
                Assert.Equal("", grid.Rows[0].Cells["Comments"].ErrorText);
            });
            Assert.Equal("checked", document.Get(50).LookupParameter("Comments").AsString());
        }

        [Fact]
        public void TheLicenceCheckStopsTheCommand()
        {
            UIApplication uiApp = Ui.OpenSample();
            string message = "";
            // Going through Execute instead of Start runs the licence check. It must fail and
            // leave no browser form open.
            Assert.Equal(Result.Failed, new cSmartDetailsManager().Execute(new ExternalCommandData(uiApp), ref message, new ElementSet()));
            Assert.Empty(Application.OpenForms.OfType<MODIFY2_TEST>());
        }
    }
}
