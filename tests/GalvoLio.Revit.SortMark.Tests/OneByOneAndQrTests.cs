/*
 * Exercises the engines behind the one-by-one marking and QR windows by building their view models
 * with hand-wired providers and calling their commands, without showing the windows. Only the
 * paths dialog is shown, and Answer answers it. Both tests redirect the static configuration
 * location to a temp folder first, so the configurations they save and read stay there.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using GalvoLio.BimCore.Filtering.ElementFilters;
using GalvoLio.BimCore.Services.ElementFilterProviders;
using GalvoLio.BimCore.Services.ElementProviders;
using GalvoLio.Common.Excecutors.Implementations;
using GalvoLio.CommonControls.UI.DialogService;
using GalvoLio.CommonControls.UI.RepositoriesUI.RepositoryPath.View;
using GalvoLio.ElementExtentions;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Persistance.Schemas;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Providers;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.Services;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.OneByOneMarking.ViewModels;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.QrBarcode;
using GalvoLio.Revit.FramingExtensions4D.SortMark.BuisnessLogic.UI.ViewModels;
using GalvoLio.Revit.FramingExtensions4D.SortMark.Dto;
using GalvoLio.Utilities.AppDomainUtils;
using Prism.Events;
using Xunit;

namespace GalvoLio.Revit.SortMark.Tests
{
    /// <summary>
    /// The engines behind the WPF windows: marking one by one, and QR codes with the location dialog of
    /// their images.
    /// </summary>
    public class OneByOneAndQrTests
    {
        [Fact]
        public void OneByOneMarkingGivesEachPickedElementTheNextNumberOfTheConfiguration()
        {
            var uiApp = Model.Open();
            var document = uiApp.ActiveUIDocument.Document;
            var folder = Model.TempFolder();
            QrBarcodeConfiguration.AcRevitSortMarkCoreCoreGetActiveConfigurationsLocation = () => folder;
            // A doors configuration with prefix D and two digits is saved beforehand, so the first
            // mark comes out as D01.
            new SMConfigsRepositoryProvider(folder).Save(new SMConfig { Name = "Doors", Category = "OST_Doors", ParameterName = "Mark", Prefix = "D", Digits = 2 });
            var container = new DocumentContainer(uiApp);
            var door = document.GetElement(new ElementId(12));
            var schemaProvider = new SMOneByOneElementNumberSchemaProvider();
            var repository = new SMConfigsRepositoryProvider(container);
            // Provides the configurations for the door's category, including the current one that
            // carries the last number used.
            var configs = new SMConfigsWithLastNumberForCategoryProvider(container, repository, schemaProvider).Provide(door);
            // The elements of interest are the door instances (not types) that carry one-by-one
            // number info from the schema.
            var allElements = new ElementsProviderByElementFilerProvider(container, new CategoryNotTypeElementsFilterProvider().Provide(new List<BuiltInCategory> { BuiltInCategory.OST_Doors }), new ElementPredicateFilter(schemaProvider.Provide().HasInfo));
            var viewModel = new OneByOneMarkingViewModel(container, door, door.Category, new ActionExecutor(uiApp), schemaProvider, configs.CurrentConfig, configs.AvailabelConfigs,
                allElements, new MarkedElementViewModelsProvider(container, allElements, schemaProvider), new OneByOneElementMarker(container, repository, schemaProvider), new MessageDialogService());

            // The queued pick is the next element for the first call. The first call marks door 12
            // as D01 and picks 14, and the second marks 14 as D02.
            uiApp.ActiveUIDocument.Selection.QueuePick("14");
            viewModel.MarkCurrentAndPickNext();
            viewModel.MarkCurrentAndPickNext();

            Assert.Equal("D01", Model.Text(document, 12, "Mark"));
            Assert.Equal("D02", Model.Text(document, 14, "Mark"));
            // Door 13 was never picked and stays blank.
            Assert.Equal("", Model.Text(document, 13, "Mark"));
            Assert.Equal(new[] { 1, 2 }, viewModel.MarkedElements.Select(m => m.Number));
            // A fresh provider reads a last number of 2, so the count is stored in the model
            // rather than held by the view model.
            Assert.Equal(2, new SMConfigsWithLastNumberForCategoryProvider(container, repository, schemaProvider).Provide(door).CurrentConfig.LastNumber);
            // Room 40 has no configuration because only the doors one was saved.
            Assert.Empty(new SMConfigsWithLastNumberForCategoryProvider(container, repository, schemaProvider).Provide(document.GetElement(new ElementId(40))).AvailabelConfigs);
        }

        [Fact]
        public void QrCodesOfTheConfigurationGoIntoTheImageParameterFromTheFolderChosen()
        {
            var uiApp = Model.Open();
            var document = uiApp.ActiveUIDocument.Document;
            var configurations = Model.TempFolder();
            var images = Model.TempFolder();
            QrBarcodeConfiguration.AcRevitSortMarkCoreCoreGetActiveConfigurationsLocation = () => configurations;
            // The dialog stores the chosen image folder under the QR file-location name in the
            // user settings. The company option points it at the images temp folder.
            Answer(() => new ConfigurePathsShower().SetInitialPersonalPath(Path.GetDirectoryName(document.PathName)).SetCollapsedPersonalPath()
                .SetRepositoryFullPath(ApplicationData.GetFileName(QrBarcodeConfiguration.QrBarcodeFileLocationFileNameInUserSettings)).ShowDialog(),
                OnNamed("ConfigurePaths", f =>
                {
                    f.Find<RadioButton>("radioButtonCompany").Checked = true;
                    f.Find<TextBox>("textBoxCompany").Text = images;
                    f.Press("buttonOk");
                }));

            var container = new DocumentContainer(uiApp);
            var dataProvider = new MarkingDataProvider(container);
            // The filter keeps only elements that have an image parameter to write the code into.
            dataProvider.SetElementsFilter(MarkingDataProvider.ConstructImageParameterFilter());
            var data = dataProvider.CollectDataForCategory(BuiltInCategory.OST_Doors);
            // The target is the category's only image-typed parameter.
            var writeTo = data.Parameters.Single(p => p.Type == SpecTypeId.Reference.Image);
            var manager = QrBarcodeConfiguration.ConstructRepositoryManager("OST_Doors", new EventAggregator(), new EntryGuidAndName { Guid = writeTo.Uid, Name = writeTo.NameSource });
            var viewModel = new QrBarcodeMainViewModel(container, manager, new EventAggregator(), data.Cat, writeTo, dataProvider.CollectParameters(data.Elements),
                new WriteToParameterProvider(container, data.Elements, data.Parameters), data.AvailableTypeFilters);
            var accepted = false;
            // Close reports whether the window was accepted.
            viewModel.Close += ok => accepted = ok;
            viewModel.ContentParameters.Single(p => p.Name == "Swing").IsSelected = true;
            // Accept saves the configuration with Swing as its content, and the next line reads it
            // back. Result blocks until the read finishes.
            viewModel.Accept();
            var config = QrBarcodeConfiguration.GetAllConfigurations("OST_Doors").Result.Single();

            var generated = false;
            // Generation writes the image parameter, so it runs inside a transaction.
            Model.Change(document, () => generated = dataProvider.ConvertQrBarcodeConfigToParamInfo(config).GenerateQrBarcodes(data.Elements));

            Assert.True(accepted);
            // Only doors 12 and 13 pass the image-parameter filter, although 14 is a door too.
            Assert.Equal(new long[] { 12, 13 }, data.Elements.Select(d => d.E.Id.Value));
            Assert.True(generated);
            // The QR Code parameter holds the id of an ImageType, whose Path gives the image file.
            var image = (ImageType)document.GetElement(document.GetElement(new ElementId(13)).LookupParameter("QR Code").AsElementId());
            Assert.Equal(images, Path.GetDirectoryName(image.Path));
            // The file starts with the PNG signature bytes, and its folder is the one chosen in
            // the paths dialog.
            Assert.Equal(new byte[] { 0x89, 0x50, 0x4E, 0x47 }, File.ReadAllBytes(image.Path).Take(4));
        }
    }
}
