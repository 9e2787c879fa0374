/*
 * InitAppDomain stores the language, product, help link and display name, and the static getters
 * read them back. The "application data" collection keeps these tests from running alongside
 * ApplicationDataTests.
 */
using GalvoLio.Utilities.AppDomainUtils;
using Xunit;

namespace GalvoLio.Utilities.Tests
{
	[Collection("application data")]
	public class ConfigAppDomainTests
	{
		[Fact]
		public void InitAppDomainSharesItsValuesWithTheProcess()
		{
			ConfigAppDomain.InitAppDomain("de", "Product", "CLT", "http://help", "Rafter");

			Assert.Equal("de", ConfigAppDomain.GetValue("PelreLiaRevitBidExtentionsG25.LocalizationLanguage", ""));
			Assert.Equal("http://help", ConfigAppDomain.GetHelpUrl());
			Assert.Equal("Rafter", ConfigAppDomain.GetComponentDisplayName());
			Assert.True(ConfigAppDomain.IsWoodFramingClt());
			// Setting it up again as GalvoLio Tools is expected to clear both CLT checks.
			ConfigAppDomain.InitAppDomain("en", "GalvoLio", "Tools", "", "");
			Assert.False(ConfigAppDomain.IsWoodFramingCltOrSmartDocumentation());
		}

		[Fact]
		public void DesiredLanguageFallsBackToEnglish()
		{
			// With a blank desired language, the "fr" fallback is ignored and "en" is expected.
			ConfigAppDomain.SetDesiredLanguage(" ");
			Assert.Equal("en", ConfigAppDomain.GetDesiredLanguage("fr"));
		}
	}
}
