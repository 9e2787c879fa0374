/*
 * Builds the add-in's ribbon entry as one panel holding a single drop-down button, filled in a
 * fixed order with command items split into groups by separators. Create chooses the ribbon tab
 * name, using the component parameter first and the package parameter as a fallback. It passes
 * that name, with the component id and display name, to CreateRibbon. CreateRibbon sets culture
 * and language before any label is read, and checks for a newer build only when
 * InitializedFromRevitStartUp is set. It then adds the commands and hands the panel to
 * MenuCreator.Create, and only after that attaches contextual help to the created button and its
 * items.
 */
using System;
using System.Reflection;
using Ac.AppApi.Controllers;
using Tallenex.Mui;
using Tallenex.Mui.Utils;
using GalvoLio.Revit.Extentions.AppVerCheckUtils;
using GalvoLio.Revit.MenuBuilder;
using GalvoLio.Revit.SortMark.Commands;
using Autodesk.Revit.UI;
using static GalvoLio.Revit.SortMark.Package;
using static GalvoLio.Revit.SortMark.Properties.Resources;
using static GalvoLio.Utilities.AppDomainUtils.ConfigAppDomain;
using static GalvoLio.Revit.SortMark.Commands.cEHelp;
using RvtException = Autodesk.Revit.Exceptions;
using System.Linq;
using Ac.Products;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.SortMark.Menu {
	public class CreateMenu {
		/// <summary>
		/// Static flag read by CreateRibbon: when it is false, the version check is skipped and no
		/// update item is added. Nothing in this class sets it, so it has to be set before Create
		/// runs.
		/// </summary>
		public static bool InitializedFromRevitStartUp;

		public static void Create( UIControlledApplication application ) {
			// A RibbonTabName on the component that is not blank wins; a null, empty or whitespace
			// value falls back to the package's RibbonTabName. The component value is read twice,
			// once to test it and once to use it.
			string ribbonTabName = !string.IsNullOrWhiteSpace( CurrentComponent.Component.Parameters.GetValue( "RibbonTabName" ) )
				? CurrentComponent.Component.Parameters.GetValue( "RibbonTabName" )
				: CurrentPackage.Package.Parameters.GetValue( "RibbonTabName" );

			// The component definition id serves as both the panel id and the drop-down id, and
			// the display name as both captions.
			CreateRibbon( application, ribbonTabName, CurrentComponent.Component.Definition.Id, CurrentComponent.Component.DisplayName );
		}

		/// <summary>
		/// Takes the tab, id and caption as arguments, but still reads CurrentPackage and
		/// CurrentComponent directly for the update check and the Russian image choice.
		/// </summary>
		public static void CreateRibbon( UIControlledApplication application, string ribbonTabName, string panelId, string panelName ) {

			// These run before any Localization.GetString call below, because every label and
			// tooltip is read in the language set here; "en" is the argument passed to
			// GetDesiredLanguage.
			Culture.ResetCurrentCultureToOriginal();
			Localization.Language = GetDesiredLanguage( "en" );
			Culture.SetEnglishDecimalNumberFormat();
			Localization.DebugMode = false;

			// Path of this add-in's assembly, passed to every Command together with the full class
			// name of the type it binds to.
			string appPath = Assembly.GetExecutingAssembly().Location;

			var panel = new Panel( panelId, panelName );

			// The drop-down uses the same id and caption as the panel and is the panel's only
			// item, so every command below is one entry in this button's list.
			var buildsButton = new DropDownButton( panelId, panelName );

			//default - no update required
			bool updateRequired = false;
			//check availability
			if ( InitializedFromRevitStartUp ) {
				// Overwritten by the out parameter of the version check; it keeps its empty start
				// value only if that call does not assign it.
				string updateUrl = "";
				string appShortName = "";
				// A failed AppShortName lookup is swallowed and leaves appShortName as "", so the
				// version check still runs.
				try {
               appShortName = CurrentComponent.Component.Parameters.GetValue( "AppShortName" );
				}
				catch {
					// ignored
				}

				// Asks VersionCheck whether this build needs an update, passing the package id and
				// its minor, major and build numbers. The major number comes from the package
				// Definition, while minor and build come from the package itself.
				updateRequired = VersionCheck.IsUpdateRequiredForCurrentBuild( appShortName, out updateUrl, CurrentPackage.Package.Definition.Id, CurrentPackage.Package.VersionMinor, CurrentPackage.Package.Definition.VersionMajor, CurrentPackage.Package.VersionBuild );
            // The address is stored statically on commandUpdate, the type the optional update item
            // below is bound to. This happens only when InitializedFromRevitStartUp is true.
            commandUpdate.UpdateUrl = updateUrl;
			}

			// Update main button
			CurrentComponent.SetBitmapForMainButton( buildsButton, updateRequired );

			// Adding button to the panel
			panel.Items.Add( buildsButton );

			// Each Command takes both its id and its bound class from the same type's FullName, so
			// ids stay unique per command type. The local variable does not hide the class inside
			// typeof, because typeof looks up type names only.
			var cConfigurePaths = new Command(
				typeof( cConfigurePaths ).FullName, // this
				Localization.GetString( "cConfigurePaths" ),
				appPath, // assemblyName [optional]
				typeof( cConfigurePaths ).FullName,    // fullClassNameFunction [optional]
            icon_16x16_FileLocation ) {
				ToolTip = Localization.GetString( "cConfigurePathsTooltip" )
			};

			// Items appear in the order they are added. Separators split them into groups: paths,
			// the five sort commands, clearing, batch numbering, one-by-one marking, QR items,
			// direction and orientation, elevations and coordinates, then help and the optional
			// update.
			buildsButton.Items.Add( cConfigurePaths);

			buildsButton.Items.Add( new Separator() );

			// sort grids
			var sortGrids = Localization.GetString( "menuItemSortGrids" );
			// The sort commands pass null as the logo bitmap, unlike the paths and help items,
			// which get 16x16 icons; their visual hint is the ToolTipImage.
			var cSortGrids = new Command(
				typeof( cSortGrids ).FullName, // this 
				sortGrids,
				appPath, // assemblyName [optional]
				typeof( cSortGrids ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsSortGrids" ),
				LongDescription = Localization.GetString( "toolTipsSortGridsLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Sort_Grids
			};
			// Only an installed language of exactly "ru" swaps in the Russian tooltip image; any
			// other value keeps the default. The test reads
			// CurrentPackage.InstalledPackage.Language, not the Localization.Language set above.
			if ( CurrentPackage.InstalledPackage.Language == "ru" ) {
				cSortGrids.ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Sort_GridsRU;
			}
			buildsButton.Items.Add( cSortGrids );

			// sort rooms
			var sortRooms = Localization.GetString( "menuItemSortRooms" );
			var cSortRooms = new Command(
				typeof( cSortRooms ).FullName, // this 
				sortRooms,
				appPath, // assemblyName [optional]
				typeof( cSortRooms ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsSortRooms" ),
				LongDescription = Localization.GetString( "toolTipsSortRoomsLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Room_Numbering
			};
			if ( CurrentPackage.InstalledPackage.Language == "ru" ) {
				cSortRooms.ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Room_NumberingRU;
			}
			buildsButton.Items.Add( cSortRooms );

			// sort spaces
			var sortSpaces = Localization.GetString( "menuItemSortSpaces" );
			var cSortSpaces = new Command(
				typeof( cSortSpaces ).FullName, // this 
				sortSpaces,
				appPath, // assemblyName [optional]
				typeof( cSortSpaces ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsSortSpaces" ),
				LongDescription = Localization.GetString( "toolTipsSortSpacesLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Space_Numbering
			};
			if ( CurrentPackage.InstalledPackage.Language == "ru" ) {
				cSortSpaces.ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Space_NumberingRU;
			}
			buildsButton.Items.Add( cSortSpaces );

			// sort sheets
			var sortSheets = Localization.GetString( "menuItemSortSheets" );
			var cSortSheets = new Command(
				typeof( cSortSheets ).FullName, // this 
				sortSheets,
				appPath, // assemblyName [optional]
				typeof( cSortSheets ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsSortSheets" ),
				LongDescription = Localization.GetString( "toolTipsSortSheetsLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Sheet_Numbering
			};
			// Sheets and elements have no Russian image variant here, so no language test comes
			// before these Add calls.
			buildsButton.Items.Add( cSortSheets );

			// sort elements
			var sortElements = Localization.GetString( "menuItemSortElements" );
			var cSortElements = new Command(
				typeof( cSortElements ).FullName, // this 
				sortElements,
				appPath, // assemblyName [optional]
				typeof( cSortElements ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsSortElements" ),
				LongDescription = Localization.GetString( "toolTipsSortElementsLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Element_Numbering
			};
			buildsButton.Items.Add( cSortElements );

			buildsButton.Items.Add( new Separator() );

			// clear previous sort data from elements
			var cClearPreviousSortDataFromElements = new Command(
				typeof( cClearPreviousSortDataFromElements ).FullName, // this
				Localization.GetString( "commandClearPreviousSortDataFromElements" ),
				appPath, // assemblyName [optional]
				typeof( cClearPreviousSortDataFromElements ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipClearPreviousSortDataFromElements" ),
				LongDescription = Localization.GetString( "toolTipLongClearPreviousSortDataFromElements" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Element_Numbering,
			};
			// The clear, batch numbering and one-by-one items all reuse the Element_Numbering
			// tooltip image and have no language swap.
			buildsButton.Items.Add( cClearPreviousSortDataFromElements );

			buildsButton.Items.Add( new Separator() );

			// elements batch numbering
			var elementsBatchNumbering = new Command(
				typeof( cElementsBatchNumberingSetup ).FullName, // this
				Localization.GetString( "cElementsBatchNumbering" ),
				appPath, // assemblyName [optional]
				typeof( cElementsBatchNumberingSetup ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipElementsBatchNumbering" ),
				LongDescription = Localization.GetString( "toolTipLongElementsBatchNumbering" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Element_Numbering,
			};
			// The label uses the key "cElementsBatchNumbering", but the item is bound to
			// cElementsBatchNumberingSetup.
			buildsButton.Items.Add( elementsBatchNumbering );

			buildsButton.Items.Add( new Separator() );

			// sort elements by mark one by one
			var sortElementsByMarkOneByOne = new Command(
				typeof( cSortElementsByMarkOneByOne ).FullName, // this
				Localization.GetString( "cSortElementsByMarkOneByOne" ),
				appPath, // assemblyName [optional]
				typeof( cSortElementsByMarkOneByOne ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsSortElementsByMarkOneByOne" ),
				LongDescription = Localization.GetString( "toolTipsSortElementsByMarkOneByOneLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Element_Numbering,
			};
			buildsButton.Items.Add( sortElementsByMarkOneByOne );

			buildsButton.Items.Add( new Separator() );

			// qr-barcode generator
			var cQrBarcodeGenerator = new Command(
				typeof( cQrBarcodeGenerator ).FullName, // this
				Localization.GetString( "cQrBarcodeGenerator" ),
				appPath, // assemblyName [optional]
				typeof( cQrBarcodeGenerator ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipQrBarcodeGenerator" ),
				LongDescription = Localization.GetString( "toolTipQrBarcodeGeneratorLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Element_Numbering,
			};
			buildsButton.Items.Add( cQrBarcodeGenerator );

			// Like cConfigurePaths, this item sets only a ToolTip, with no long description or
			// tooltip image.
			var cQrBarcodeFileLocation = new Command(
				typeof( cQrBarcodeFileLocation ).FullName, // this 
				Localization.GetString( "cqrBarcodeFileLocation" ),
				appPath, // assemblyName [optional]
				typeof( cQrBarcodeFileLocation ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "cqrBarcodeFileLocationTooltip" )
			};
			buildsButton.Items.Add( cQrBarcodeFileLocation );

			buildsButton.Items.Add( new Separator() );

			// write swing direction
			var writeSwingDirection = Localization.GetString( "menuItemWriteSwingDirection" );
			// Bound to cWriteSwingDirection, whose Execute runs Core with checkForLicence left
			// true.
			var cWriteSwingDirection = new Command(
				typeof( cWriteSwingDirection ).FullName, // this
				writeSwingDirection,
				appPath, // assemblyName [optional]
				typeof( cWriteSwingDirection ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsWriteSwingDirection" ),
				LongDescription = Localization.GetString( "toolTipsWriteSwingDirectionLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Swing_Direction
			};
			// Same exact-"ru" test as the sort items; the hand/flip and orientation items below
			// repeat it with their own RU images.
			if ( CurrentPackage.InstalledPackage.Language == "ru" ) {
				cWriteSwingDirection.ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Swing_DirectionRU;
			}
			buildsButton.Items.Add( cWriteSwingDirection );

			// write hand/flip orientation
			var writeHandFlipOrientation = Localization.GetString( "menuItemWriteHandFlipOrientation" );
			var cWriteHandFlipOrientation = new Command(
				typeof( cWriteHandFlipOrientation ).FullName, // this
				writeHandFlipOrientation,
				appPath, // assemblyName [optional]
				typeof( cWriteHandFlipOrientation ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsWriteHandFlipOrientation" ),
				LongDescription = Localization.GetString( "toolTipsWriteHandFlipOrientationLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.FlipMirror_Orientation
			};
			if ( CurrentPackage.InstalledPackage.Language == "ru" ) {
				cWriteHandFlipOrientation.ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.FlipMirror_OrientationRU;
			}
			buildsButton.Items.Add( cWriteHandFlipOrientation );

			// write orientation
			var writeOrientation = Localization.GetString( "menuItemWriteOrientation" );
			// Bound to cWriteOrientation; its caption key "menuItemWriteOrientation" is the same
			// key that command uses for its transaction group name.
			var cWriteOrientation = new Command(
				typeof( cWriteOrientation ).FullName, // this
				writeOrientation,
				appPath, // assemblyName [optional]
				typeof( cWriteOrientation ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsWriteOrientation" ),
				LongDescription = Localization.GetString( "toolTipsWriteOrientationLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Orientation
			};
			if ( CurrentPackage.InstalledPackage.Language == "ru" ) {
				cWriteOrientation.ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.OrientationRU;
			}
			buildsButton.Items.Add( cWriteOrientation );

			buildsButton.Items.Add( new Separator() );

			// calculate X,Y,Z
			var calculateElevations = Localization.GetString( "menuItemCalculateElevations" );
			// The elevation (Z) and coordinate (X,Y) items form one group, using the Sort_Mark_Z
			// and Sort_Mark_XY images.
			var cCalculateElevations = new Command(
				typeof( cCalculateElevations ).FullName, // this
				calculateElevations,
				appPath, // assemblyName [optional]
				typeof( cCalculateElevations ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsCalculateElevations" ),
				LongDescription = Localization.GetString( "toolTipsCalculateElevationsLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Sort_Mark_Z
			};
			buildsButton.Items.Add( cCalculateElevations );

			var calculateCoordinates = Localization.GetString( "menuItemCalculateCoordinates" );
			var cCalculateCoordinates = new Command(
				typeof( cCalculateCoordinates ).FullName, // this
				calculateCoordinates,
				appPath, // assemblyName [optional]
				typeof( cCalculateCoordinates ).FullName,    // fullClassNameFunction [optional]
            null //logoBitmap [optional]
			) {
				ToolTip = Localization.GetString( "toolTipsCalculateCoordinates" ),
				LongDescription = Localization.GetString( "toolTipsCalculateCoordinatesLong" ),
				ToolTipImage = Resources.ToolTipsImages.ToolTipsImages.Sort_Mark_XY
			};
			buildsButton.Items.Add( cCalculateCoordinates );

			buildsButton.Items.Add( new Separator() );

			// help
			var helpButton = new Command(
				typeof( cEHelp ).FullName, // this
				Localization.GetString( "menuItemEHelp" ),
				appPath, // assemblyName [optional]
				typeof( cEHelp ).FullName,    // fullClassNameFunction [optional]
            icon_16x16_help // logoBitmap [optional]
			);
			// The help item has the icon_16x16_help bitmap but no ToolTip, and stays last in the
			// list unless the update item follows it.
			buildsButton.Items.Add( helpButton );


			// Added only when the start-up check ran and reported an update, so when present the
			// update entry is the final item.
			if ( updateRequired ) {
				// VersionCheck builds the caption from the package's component count and display
				// name; RecommendedUpdate is the bitmap.
				var updateButton = new Command(
				   typeof( commandUpdate ).FullName, // this
				   VersionCheck.GetUpdateFunctionName( CurrentPackage.Package.Components.Count, CurrentPackage.Package.DisplayName ),
					appPath, // assemblyName [optional]
				   typeof( commandUpdate ).FullName,    // fullClassNameFunction [optional]
               RecommendedUpdate // logoBitmap [optional]
				);
				buildsButton.Items.Add( updateButton );
			}

			// The ribbon controls are created by this call. CreatedButton is read only afterwards,
			// which is why help is attached here and not while the items are built.
			MenuCreator.Create( application, panel, ribbonTabName );

			// contextual help
			try {
				// A single ChmFile ContextualHelp built from GetHelpURL is shared by the drop-down
				// and each of its items. Any exception is swallowed, so Create still returns
				// normally with the ribbon in place.
				var ch = new ContextualHelp( ContextualHelpType.ChmFile, GetHelpURL() );
				buildsButton.CreatedButton.SetContextualHelp( ch );
				// The loop shares the surrounding try, so an exception on one item leaves that
				// item and the ones after it without help.
				foreach ( var item in buildsButton.CreatedButton.GetItems() ) {
					item.SetContextualHelp( ch );
				}
			}
			catch {
				// ignored
			}
		}
	}
}
