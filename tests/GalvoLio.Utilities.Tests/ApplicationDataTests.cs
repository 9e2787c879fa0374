/*
 * Settings is the plain class written to XML and read back. The constructor points XDG_CONFIG_HOME
 * at a fresh temporary folder, and Dispose deletes that folder. This class shares the "application
 * data" collection with ConfigAppDomainTests, so the process-wide variable is not changed while
 * that class runs.
 */
using System;
using System.IO;
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;

namespace GalvoLio.Utilities.Tests
{
	public class Settings
	{
		public string Name { get; set; }
		public double Spacing { get; set; }
	}

	/// <summary>Each test gets its own application-data folder (XDG_CONFIG_HOME is where Mono keeps it).</summary>
	[Collection("application data")]
	public class ApplicationDataTests : IDisposable
	{
		private readonly string _appData = Path.Combine(Path.GetTempPath(), "appdata-" + Guid.NewGuid());

		public ApplicationDataTests()
		{
			Directory.CreateDirectory(_appData);
			Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _appData);
		}

		public void Dispose()
		{
			Directory.Delete(_appData, true);
		}

		[Fact]
		public void SettingsFileRoundTripsInTheProductFolder()
		{
			ApplicationData.SerializeXml(new Settings { Name = "rafters", Spacing = 1.5 }, "Config.xml");

			// The file is expected under GalvoLio/Tools inside the configuration folder.
			Assert.True(File.Exists(Path.Combine(_appData, "GalvoLio", "Tools", "Config.xml")));
			var read = (Settings)ApplicationData.DeserializeXml(typeof(Settings), "Config.xml");
			Assert.Equal("rafters", read.Name);
			Assert.Equal(1.5, read.Spacing);
		}

		[Fact]
		public void MissingOrBrokenSettingsFileReadsAsNothingWhenAsked()
		{
			Assert.Null(ApplicationData.DeserializeXml(typeof(Settings), "Missing.xml", true));

			// GetFilePath places a truncated XML file where DeserializeXml will look for it.
			File.WriteAllText(ApplicationData.GetFilePath("Broken.xml"), "<Settings><Name>");
			Assert.Null(ApplicationData.DeserializeXml(typeof(Settings), "Broken.xml", true));
			// Without the third argument, the broken file throws instead of returning null.
			Assert.ThrowsAny<Exception>(() => ApplicationData.DeserializeXml(typeof(Settings), "Broken.xml"));
		}
	}
}
