/*
 * Covers the sort-mark controller for rooms and for selected elements, and the clearing of sort
 * data. InitializeDataForMarking asks for the parameter to mark and returns the marking data, or
 * null when there is nothing to mark or the pick is cancelled. SortNew then shows the sort dialog
 * inside a transaction and writes the marks, returning through its ref arguments the chosen
 * parameter and the processed elements. Results are read back from a saved and reopened copy,
 * which shows the extensible-storage sort data that SMElementData keeps on each element.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.ElementUtils.ExtensibleStorageUtils;
using GalvoLio.Global;
using GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.Controllers;
using GalvoLio.Revit.Extentions.Common.Controls.SortMarkClasses.ElementData;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;
using Xunit;

namespace GalvoLio.Revit.SortMark.Tests
{
    /// <summary>
    /// Sorting rooms, spaces, sheets and chosen elements: what to mark is asked for, then the sort
    /// dialog numbers the elements and each keeps its sort data, until it is cleared.
    /// </summary>
    public class MarkingTests
    {
        [Fact]
        public void SortRoomsNumbersThemInOrderIntoTheParameterAndKeepsTheirSortData()
        {
            var uiApp = Model.Open();
            var document = uiApp.ActiveUIDocument.Document;
            var rooms = document.Settings.Categories.get_Item(BuiltInCategory.OST_Rooms);
            var configurations = Model.TempFolder();

            CategoryParameterData data = null;
            // The category is set explicitly, and Ui.Pick answers the parameter list with Number.
            Answer(() => data = MarkingController.Init(new DocumentContainer(uiApp)).SetAnalysisCategory(rooms).InitializeDataForMarking(), Ui.Pick("Number"));
            var parameter = "";
            List<Element> processed = null;
            var exitCode = FormExitCodes.Cancel;
            // The first temp folder is passed fresh, and the second, configurations, is checked
            // for the saved configuration afterwards.
            Answer(() => Model.Change(document, () => exitCode = MarkingController.SortNew(uiApp, data, ref parameter, ref processed, Model.TempFolder(), configurations, false)),
                OnNamed("FormSortMark", f =>
                {
                    f.Find<TextBox>("textBoxPrefix").Text = "R-";
                    // Two digits pad the numbers, so room 41 becomes R-01.
                    f.Find<NumericUpDown>("numericUpDownDigits").Value = 2;
                    f.Press("buttonSort");
                }));

            Assert.Equal(FormExitCodes.SortElements, exitCode);
            Assert.Equal("Number", parameter);
            // Processed elements come back in sort order (41, 42, 40), which matches the numbers 1
            // to 3 checked below.
            Assert.Equal(new long[] { 41, 42, 40 }, processed.Select(e => e.Id.Value));
            // Read from a saved copy, so the assertions show what the save keeps.
            var saved = Model.Saved(uiApp);
            Assert.Equal("R-01", Model.Text(saved, 41, "Number"));
            Assert.Equal("R-03", Model.Text(saved, 40, "Number"));
            var sortData = SMElementData.Load(saved.GetElement(new ElementId(40)));
            Assert.Equal(3, sortData.Number);
            Assert.Equal("R-03", sortData.Mark);
            // An unnamed sort is stored as Default.xml in a folder named after the category.
            Assert.True(File.Exists(Path.Combine(configurations, "OST_Rooms", "Default.xml")));
        }

        [Fact]
        public void SortElementsTakesTheSelectionsCategoryAndTheConfigurationsParameter()
        {
            var uiApp = Model.Open();
            var document = uiApp.ActiveUIDocument.Document;
            // Door 12 and room 40 together count as more than one category. Rooms 40 and 42 alone
            // do not, and they stay selected for the sort below.
            Model.Select(uiApp, 12, 40);
            Assert.True(SelectionUtils.IsMultipleCategoriesSelected(uiApp));
            Model.Select(uiApp, 40, 42);
            Assert.False(SelectionUtils.IsMultipleCategoriesSelected(uiApp));

            CategoryParameterData data = null;
            // With no SetAnalysisCategory call, the category comes from the selection, and the
            // parameter is left to the configuration.
            Answer(() => data = MarkingController.Init(new DocumentContainer(uiApp)).InitializeDataForMarking(), Ui.Pick("<By configuration>"));
            var parameter = "";
            List<Element> processed = null;
            var configurations = Model.TempFolder();
            Answer(() => Model.Change(document, () => MarkingController.SortNew(uiApp, data, ref parameter, ref processed, Model.TempFolder(), configurations, false)),
                OnNamed("FormSortMark", f =>
                {
                    f.Find<ComboBox>("comboBoxConfiguration").Text = "Rooms by floor";
                    f.Find<ComboBox>("comboBoxParameter").SelectedItem = "Number";
                    // Order index 1 numbers 42 before 40.
                    f.Find<ComboBox>("comboBoxOrder").SelectedIndex = 1;
                    f.Press("buttonSort");
                }));

            Assert.Equal("1", Model.Text(document, 42, "Number"));
            Assert.Equal("2", Model.Text(document, 40, "Number"));
            // Room 41 was not selected and stays blank.
            Assert.Equal("", Model.Text(document, 41, "Number"));
            Assert.True(File.Exists(Path.Combine(configurations, "OST_Rooms", "Rooms by floor.xml")));
        }

        [Fact]
        public void ClearingTakesTheSortDataOffTheSelectedElementsOnly()
        {
            var uiApp = Model.Open();
            var document = uiApp.ActiveUIDocument.Document;
            Model.Change(document, () =>
            {
                // Rooms 40 and 41 are given sort data first, so the test can show that one is
                // cleared and the other kept.
                foreach (var id in new[] { 40, 41 })
                    new SMElementData { Number = 1, Mark = "R1", ParameterName = "Number" }.Save(document.GetElement(new ElementId(id)));
            });
            // Room 42 is selected but has no sort data, so the Load filter below skips it.
            Model.Select(uiApp, 40, 42);

            Model.Change(document, () =>
            {
                // The entity is removed through the SMElementData schema, looked up by its GUID.
                foreach (var element in SelectionUtils.GetSelectionElements(uiApp.ActiveUIDocument).Where(e => SMElementData.Load(e) != null))
                    element.DeleteEntity(SchemaUtils.GetSchema(new Guid(SMElementData.Schema_GUID)));
            });

            var saved = Model.Saved(uiApp);
            Assert.Null(SMElementData.Load(saved.GetElement(new ElementId(40))));
            // Room 41 was not selected and keeps its data.
            Assert.NotNull(SMElementData.Load(saved.GetElement(new ElementId(41))));
        }

        [Fact]
        public void NothingIsMarkedInACategoryWithoutElementsOrWhenThePickIsCancelled()
        {
            var uiApp = Model.Open();
            var document = uiApp.ActiveUIDocument.Document;
            var container = new DocumentContainer(uiApp);

            // The model has no ceilings, so null comes back at once and no dialog is needed.
            Assert.Null(MarkingController.Init(container).SetAnalysisCategory(document.Settings.Categories.get_Item(BuiltInCategory.OST_Ceilings)).InitializeDataForMarking());

            // Cancelling the parameter list also gives null.
            Answer(() => Assert.Null(MarkingController.Init(container).SetAnalysisCategory(document.Settings.Categories.get_Item(BuiltInCategory.OST_Rooms)).InitializeDataForMarking()),
                OnNamed("SelectItemWithListView", f => f.Press("buttonCancel")));
        }
    }
}
