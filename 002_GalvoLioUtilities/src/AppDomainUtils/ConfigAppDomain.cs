/*
 * Keeps string settings as named data slots on the current AppDomain, so all code loaded in that
 * AppDomain reads the same values. Every read goes through GetValue, which falls back to a
 * default, and every write through SetValue, which swallows errors. InitAppDomain stores the
 * product and sub-product names that ApplicationData and the product checks below read, so it has
 * to run before those are used.
 */
namespace GalvoLio.Utilities.AppDomainUtils
{
	public class ConfigAppDomain
	{
		/// <summary>
		/// Slot names are mutable static fields; reassigning one redirects every later Set and Get
		/// of that setting.
		/// </summary>
		static public string DesiredLanguageDomainKey = "SmartDockDesiredLanguage";



		static public string SmartDockVendorPanelNameDomainKey = "SmartDockVendorPanelName";

		static public string SmartDockVendorDomainKey = "SmartDockVendorDomainValue";


		static public string GetComponentLibaryPathToMetricOrImperial()
		{
			return GetValue("PelreLiaRevitBidExtentionsG25.LibraryPathFull", "").ToString();
		}


		static public void SetComponentLibaryPath(string path)
		{
			try
			{
				SetValue("PelreLiaRevitBidExtentionsG25.LibraryPath", path);
			}
			catch
			{
			}
		}

		static public string GetComponentLibaryPath()
		{
			return GetValue("PelreLiaRevitBidExtentionsG25.LibraryPath", "").ToString();
		}

		static public void SetComponentLibaryPathDomain(string path)
		{
			try
			{
				SetValue("GalvoLio.Domain.LibraryPath", path);
			}
			catch
			{
			}
		}

		static public string GetComponentLibaryPathDomain()
		{
			try
			{
				return GetValue("GalvoLio.Domain.LibraryPath", "").ToString();
			}
			catch
			{
			}
			return "";
		}

		static public string GetComponentDataFolderPathDomain()
		{
			try
			{
				return GetValue("Ac.Domain.DataFolderPath", "").ToString();
			}
			catch
			{
			}
			return "";
		}

		/// <summary>
		/// Values live only as long as the AppDomain; nothing is written to disk.
		/// </summary>
		static public void SetValue(string code, string value)
		{
			try
			{
				System.AppDomain.CurrentDomain.SetData(code, value);
			}
			catch
			{
			}
		}

		/// <summary>
		/// A slot that was never set (null), or a failing read, yields defaulValue; any stored
		/// object is returned through ToString. An empty string stored in the slot comes back
		/// empty, not replaced by the default.
		/// </summary>
		static public string GetValue(string code, string defaulValue)
		{
			try
			{
				object data = System.AppDomain.CurrentDomain.GetData(code);
				if (data != null)
				{
					return data.ToString();
				}
				return defaulValue;
			}
			catch
			{ }
			return defaulValue;
		}


		/// <summary>
		/// Exact, case-sensitive comparison of the two sub-product slots against DOCUMENTATION;
		/// unset slots read as empty and give false.
		/// </summary>
		static public bool IsSmartDocumentation()
		{
			if (GetValue("ApplicationData_SubProductG25", "") == "DOCUMENTATION") {
				return true;
			}
			if (GetValue("ApplicationData_SubProductG25CLT", "") == "DOCUMENTATION") {
				return true;
			}
			return false;
		}

		/// <summary>
		/// True only when the sub-product slot holds CLT or OAK.
		/// </summary>
		static public bool IsWoodFramingClt()
		{
			if (GetValue("ApplicationData_SubProductG25", "") == "CLT" 
				|| GetValue("ApplicationData_SubProductG25", "") == "OAK") {
				return true;
			}
			return false;
		}

		static public bool IsWoodFramingCltOrSmartDocumentation()
		{
			if (IsWoodFramingClt()) {
				return true;
			}
			if (IsSmartDocumentation()) {
				return true;
			}
			return false;
		}


		/// <summary>
		/// Stores the four startup values, hides the progress cancel button and clears the active
		/// function. The steps run in order inside one try, so an exception silently skips the
		/// remaining ones.
		/// </summary>
		static public void InitAppDomain(string LocalizationLanguage, string ApplicationData_ProductG25, string ApplicationData_SubProductG25, string HelpURL)
		{
			try
			{
				SetValue("PelreLiaRevitBidExtentionsG25.LocalizationLanguage", LocalizationLanguage);
				SetValue("PelreLiaRevitBidExtentionsG25.HelpURL", HelpURL);
				SetValue("ApplicationData_ProductG25", ApplicationData_ProductG25);
				SetValue("ApplicationData_SubProductG25", ApplicationData_SubProductG25);
				GalvoLio.ProgressBar.Progress.HideCancelButton();
				SetValue("PelreLiaRevitBidExtentionsG25.ActiveFunction", "");
			}
			catch (System.Exception)
			{ }
		}

		static public void InitAppDomain(string LocalizationLanguage, string ApplicationData_ProductG25, string ApplicationData_SubProductG25, string HelpURL, string ComponentDisplayName)
		{
			InitAppDomain(LocalizationLanguage, ApplicationData_ProductG25, ApplicationData_SubProductG25, HelpURL);
			SetComponentDisplayName(ComponentDisplayName);
		}

		static public void SetComponentDisplayName(string ComponentDisplayName)
		{
			SetValue("PelreLiaRevitBidExtentionsG25.ComponentDisplayName", ComponentDisplayName);
		}

		static public void SetComponentName(string componentName)
		{
			SetValue("PelreLiaRevitBidExtentionsG25.ComponentName", componentName);
		}

		static public string GetComponentDisplayName()
		{
			return GetValue("PelreLiaRevitBidExtentionsG25.ComponentDisplayName", "").ToString();
		}

		static public void SetActiveFunction(string value)
		{
			SetValue("PelreLiaRevitBidExtentionsG25.ActiveFunction", value);
		}



		static public string GetActiveFunction()
		{
			return GetValue("PelreLiaRevitBidExtentionsG25.ActiveFunction", "").ToString();
		}

		/// <summary>
		/// Falls back to a fixed name when no component name has been set.
		/// </summary>
		static public string GetComponentName()
		{
			return GetValue("PelreLiaRevitBidExtentionsG25.ComponentName", "tools4revit");
		}

		static public void SetDisplayVersion(string displayVersion)
		{
			SetValue("PelreLiaRevitBidExtentionsG25.DisplayVersion", displayVersion);
		}

		static public string GetDisplayVersion()
		{
			return GetValue("PelreLiaRevitBidExtentionsG25.DisplayVersion", "").ToString();
		}

		static public void SetComponentProgramDataForlder(string programDataForlder)
		{
			SetValue("PelreLiaRevitBidExtentionsG25.ProgramDataForlder", programDataForlder);
		}

		static public string GetComponentProgramDataForlder()
		{
			return GetValue("PelreLiaRevitBidExtentionsG25.ProgramDataForlder", "").ToString();
		}

		/// <summary>
		/// Opens the stored help URL; errors from the link launcher are swallowed.
		/// </summary>
		static public void ShowHelp()
		{
			try
			{
				var url = GetHelpUrl();
				if (url != null)
					Utilities.WebUtils.HttpLinkLauncher.OpenLink(url);
			}
			catch ( System.Exception )
			{
			}
		}


		static public string GetHelpUrl(string defaultValue = "")
		{
			return GetValue("PelreLiaRevitBidExtentionsG25.HelpURL", defaultValue);
		}

		static public void SetComponentLibraryUnitType(string unitType)
		{
			try
			{
				SetValue("Ac.RevitTRME.Extentions.LibraryUnitType", unitType);
			}
			catch
			{
			}
		}

		static public string GetComponentLibraryUnitType()
		{
			try
			{
				return GetValue("Ac.RevitTRME.Extentions.LibraryUnitType", "");
			}
			catch
			{
			}
			return "";
		}


		/// <summary>
		/// Reads the component's AppGuid parameter and looks up the slot named by that value
		/// followed by HelpUrl; a value X reads slot XHelpUrl. A missing or blank parameter or URL,
		/// or any error, gives an empty string.
		/// </summary>
		static public string GetHelpAdress(Ac.Products.Component component)
		{
			try
			{
				var param = component.Parameters.Find(x => x.Key == "AppGuid");
				if (param != null && !string.IsNullOrWhiteSpace(param.Value))
				{
					var helpUrl = GetValue(param.Value + "HelpUrl", "");
					if (!string.IsNullOrWhiteSpace(helpUrl))
					{
						return helpUrl;
					}
				}
			}
			catch
			{
			}
			return string.Empty;
		}


		/// <summary>
		/// Blank or null input is stored as en.
		/// </summary>
		public static void SetDesiredLanguage(string twoLetterIsoLanguage)
		{
			if (string.IsNullOrWhiteSpace(twoLetterIsoLanguage))
				twoLetterIsoLanguage = "en";
			SetValue(DesiredLanguageDomainKey, twoLetterIsoLanguage);
		}


		public static string GetDesiredLanguage(string defaultValue = "en")
		{
			return GetValue(DesiredLanguageDomainKey, defaultValue);
		}

		public static string GetDockVendorDomainValue(string defaultValue)
		{
			return GetValue(SmartDockVendorDomainKey, defaultValue);
		}

		public static string GetPanelNameBySmartDock()
		{
			return GetValue(SmartDockVendorPanelNameDomainKey,"TOOLS 4 BIM");
		}
	}
}
