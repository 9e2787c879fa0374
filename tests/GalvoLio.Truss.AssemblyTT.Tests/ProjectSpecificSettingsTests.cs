using System.IO;
using Autodesk.Revit.ApplicationServices;
using Autodesk.Revit.DB;
using GalvoLio.Truss.AssemblyTT.Roof.Persistance;
using GalvoLio.Truss.AssemblyTT.RT.Database;
using Xunit;

namespace GalvoLio.Truss.AssemblyTT.Tests
{
    public class ProjectSpecificSettingsTests
    {
        [Fact]
        public void DefaultTrussTypesAreKeptOnTheProjectInformation()
        {
            var document = TrussTypesTests.OpenModel();
            var settings = ProjectSpecificSettings.GetTrussInstanceInfo(document.ProjectInformation, true, null);
            Assert.Null(settings.DefaultType);

            settings.DefaultType = new TrussTypeChords(TrussTypesTests.TrussType(document, 21)).GetInfo();
            using (var transaction = new Transaction(document, "Settings"))
            {
                transaction.Start();
                settings.PersistOn(document.ProjectInformation);
                transaction.Commit();
            }
            var path = Path.GetTempFileName();
            document.SaveAs(path);

            var reopened = new Application().OpenDocumentFile(path);
            var read = ProjectSpecificSettings.GetTrussInstanceInfo(reopened.ProjectInformation, false, null);
            File.Delete(path);
            Assert.Equal("45x145-45x145-45x95-45x95", read.DefaultType.ComposeName());
            Assert.Null(read.DefaultFloorTrussType);
        }

        [Fact]
        public void SettingsAreKeptOnlyByACommittedTransaction()
        {
            var document = TrussTypesTests.OpenModel();
            var settings = new ProjectSpecificSettings();

            Assert.Throws<Autodesk.Revit.Exceptions.ModificationOutsideTransactionException>(() => settings.PersistOn(document.ProjectInformation));
            using (var transaction = new Transaction(document, "Settings"))
            {
                transaction.Start();
                settings.PersistOn(document.ProjectInformation);
                transaction.RollBack();
            }
            Assert.Null(ProjectSpecificSettings.GetTrussInstanceInfo(document.ProjectInformation, false, null));
            Assert.Same(settings, ProjectSpecificSettings.GetTrussInstanceInfo(document.ProjectInformation, false, settings));
        }
    }
}
