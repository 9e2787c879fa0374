/*
 * Builds the captions, icon URIs, preview keys and visibility flags for the nodes of a framing
 * settings tree, then applies them to the live tree tabs. The parameterless constructor creates a
 * default node set. The static builders change that set for a host (floor, roof) or a
 * configuration. Siding builds on the log tree, and vertical siding and batten build on siding, so
 * later assignments override earlier ones. SetTo copies the result onto the tabs by TAG.
 * GetPreviewImage and SetTabNames use the stored Ct and Ft to pick preview keys and rule parameter
 * names. GLOBAL_STATE and GLOBAL_SETTINGS.OPEN_ALL_TREE are read at several points, so results
 * depend on that global state when each call runs.
 */
using System;
using System.Linq;
using System.Text;
using GalvoLio.Revit.FramingExtensions4D.Classes;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig;
using System.ComponentModel;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses;
using GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.Config;
using GalvoLio.Revit.FramingExtensions4D.Classes.Utils;
using GalvoLio.Wpf.Extensions.ObservableCollections;
using Autodesk.Revit.DB.Structure;

namespace GalvoLio.Revit.FramingExtensions4D.Forms
{
	/// <summary>
	/// Holds one TreeNodeInfoVM per tree node plus the host type (Ft) and configuration type (Ct)
	/// they were built for. Ct and Ft decide the preview prefix in GetPreviewImage and the naming
	/// context in SetTabNames, so a builder must set them to match the icons it assigns.
	/// </summary>
	public class TreeNodesInfoVM
	{
		#region Вынесенные переменные
		/// <summary>
		/// Starts as FloorFrame. The host-type constructor and each builder overwrite it, so this
		/// value only remains on an instance made with the parameterless constructor and never
		/// changed.
		/// </summary>
		private FrameHostType _ft = FrameHostType.FloorFrame;

		/// <summary>
		/// Every node below is created in a field initializer, so its localized caption is looked
		/// up again each time an instance is built, including the temporary instances made by the
		/// builders. Each node gets a caption, a pack URI to a tree icon under Tree, and two string
		/// keys.
		/// </summary>
		TreeNodeInfoVM _commonSettings = new(
								 FramingLocalizationUtils.GetString("globalCaptionCommonSettings", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Common_Settings.png",
			  "CommonSettings",
			  "WallFrame");


		/// <summary>
		/// The literal caption here never survives construction, because the parameterless
		/// constructor always replaces WallFraming's DisplayName. Every constructor chains to it.
		/// </summary>
		TreeNodeInfoVM _wallFraming = new("Wall Framing",
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Common_Settings.png",
			"WallFraming",
			"OpeningFrame");
		TreeNodeInfoVM _windowFraming = new(FramingLocalizationUtils.GetString("globalCaptionWindowFraming", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Window_Framing.png",
			"WindowFraming",
			"OpeningFrame");

		TreeNodeInfoVM _doorFraming = new(FramingLocalizationUtils.GetString("globalCaptionDoorFraming", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Door_Framing.png",
			"DoorFraming",
			"DoorFraming");

		TreeNodeInfoVM _openingFraming = new(FramingLocalizationUtils.GetString("globalCaptionOpeningFraming", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Opening_Framing.png",
			"OpeningFraming",
			"OpeningFrame");

		TreeNodeInfoVM _lConnection = new(FramingLocalizationUtils.GetString("globalCaptionLConnection", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\L_Connections.png",
			"LConnection",
			"OpeningFrame");

		TreeNodeInfoVM _tConnection = new(FramingLocalizationUtils.GetString("globalCaptionTConnection", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\T_Connections.png",
			"TConnection",
			"OpeningFrame");
		/// <summary>
		/// The parameterless constructor replaces this caption with the text for a different key,
		/// globalCaptionFConnection.
		/// </summary>
		TreeNodeInfoVM _fConnection = new(FramingLocalizationUtils.GetString("globalCaptionFreeEndConnection", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Free_End_Connection.png",
			"FConnection",
			"OpeningFrame");
		TreeNodeInfoVM _vConnection = new(FramingLocalizationUtils.GetString("globalCaptionVConnectionTree", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\V_Connections.png",
			"VConnection",
			"OpeningFrame");

		TreeNodeInfoVM _ridge = new(FramingLocalizationUtils.GetString("globalCaptionRidgeStud", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Ridge.png",
			"Ridge",
			"OpeningFrame");

		/// <summary>
		/// Nogging and Nogging2 share the same icon file and the same third key. They differ only
		/// in caption and in their last key. The host-type constructor and the builders later
		/// change their icons and previews separately.
		/// </summary>
		TreeNodeInfoVM _nogging = new(FramingLocalizationUtils.GetString("globalCaptionNogging1", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Noging.png",
			"Nogging",
			"Nogging");

		TreeNodeInfoVM _nogging2 = new(FramingLocalizationUtils.GetString("globalCaptionNogging2", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Noging.png",
			"Nogging",
			"Bridging");
		/// <summary>
		/// VerticalNogging and every node after it pass "Nogging" as the third key. Only their
		/// captions, icons and last key tell them apart.
		/// </summary>
		TreeNodeInfoVM _verticalNogging = new(FramingLocalizationUtils.GetString("globalCaptionVerticalNoggingTree", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\SecondaryNoging.png",
			"Nogging",
			"SecondaryNoggingNotAlternating");

		TreeNodeInfoVM _cutOpenings = new(FramingLocalizationUtils.GetString("tabHorizontalServiceHoles", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\CutOpenings.png",
			"Nogging",
			"HorizontalServiceHoles");
		TreeNodeInfoVM _horAdditionalElements = new(FramingLocalizationUtils.GetString("treeHorizontalAdditionalElements", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\AddHor.png",
			"Nogging",
			"AddHorElement");
		TreeNodeInfoVM _vertHolesElements = new(FramingLocalizationUtils.GetString("tabVerticalServiceHoles", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\VerticalHoles.png",
			"Nogging",
			"AddVerHoles");
		TreeNodeInfoVM _detailsOnStud = new(FramingLocalizationUtils.GetString("tabDetailsOnStud", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\VerticalHoles.png",
			"Nogging",
			"AddDetailsonHorizontal");
		TreeNodeInfoVM _detailsOnHorElements = new(FramingLocalizationUtils.GetString("tabDetailsOnHorizontal", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\DetailsOnHorizontal.png",
			"Nogging",
			"AddDetailsonHorizontal");

		TreeNodeInfoVM _verAdditionalElements = new(FramingLocalizationUtils.GetString("globalCaptionAdditionalStud", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\AddVer.png",
			"Nogging",
			"AddVerElement");
		/// <summary>
		/// Brace is the only node whose preview key the floor and roof builders leave without a
		/// host prefix.
		/// </summary>
		TreeNodeInfoVM _brace = new(FramingLocalizationUtils.GetString("globalCaptionBracing", ""),
			"pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Bracing.png",
			"Brace",
			"Bracing");
		#endregion
		#region Свойства
		/// <summary>
		/// The setters of Ft and Ct and of all node properties just store the value and raise no
		/// change notification. A bound view only sees changes that are made before it reads them,
		/// or that go through SetTo.
		/// </summary>
		public FrameHostType Ft { get => _ft; set => _ft = value; }
		/// <summary>
		/// Defaults to Wood. GetPreviewImage uses Wood with a floor or roof Ft to choose the
		/// "Floor" prefix, so a builder that leaves Ct unchanged keeps that behaviour.
		/// </summary>
		ConfigurationType ct = ConfigurationType.Wood;
		public ConfigurationType Ct { get { return ct; } set { ct = value; } }
		/// <summary>
		/// The node properties are settable so that SetTo(TreeNodesInfoVM) can replace the whole
		/// node set of another instance at once.
		/// </summary>
		public TreeNodeInfoVM CommonSettings { get { return _commonSettings; } set { _commonSettings = value; } }
		public TreeNodeInfoVM WallFraming { get => _wallFraming; set => _wallFraming = value; }
		public TreeNodeInfoVM WindowFraming { get => _windowFraming; set => _windowFraming = value; }
		public TreeNodeInfoVM DoorFraming { get => _doorFraming; set => _doorFraming = value; }
		public TreeNodeInfoVM OpeningFraming { get => _openingFraming; set => _openingFraming = value; }
		public TreeNodeInfoVM LConnection { get => _lConnection; set => _lConnection = value; }
		public TreeNodeInfoVM TConnection { get => _tConnection; set => _tConnection = value; }
		public TreeNodeInfoVM FConnection { get => _fConnection; set => _fConnection = value; }
		public TreeNodeInfoVM VConnection { get => _vConnection; set => _vConnection = value; }
		public TreeNodeInfoVM Ridge { get => _ridge; set => _ridge = value; }
		public TreeNodeInfoVM Nogging { get => _nogging; set => _nogging = value; }
		public TreeNodeInfoVM Nogging2 { get => _nogging2; set => _nogging2 = value; }
		public TreeNodeInfoVM VerticalNogging { get => _verticalNogging; set => _verticalNogging = value; }
		public TreeNodeInfoVM CutOpenings { get => _cutOpenings; set => _cutOpenings = value; }
		public TreeNodeInfoVM HorAdditionalElements { get => _horAdditionalElements; set => _horAdditionalElements = value; }
		public TreeNodeInfoVM VertHolesElements { get => _vertHolesElements; set => _vertHolesElements = value; }
		public TreeNodeInfoVM DetailsOnStud { get => _detailsOnStud; set => _detailsOnStud = value; }
		public TreeNodeInfoVM DetailsOnHorElements { get => _detailsOnHorElements; set => _detailsOnHorElements = value; }
		public TreeNodeInfoVM VerAdditionalElements { get => _verAdditionalElements; set => _verAdditionalElements = value; }
		public TreeNodeInfoVM Brace { get => _brace; set => _brace = value; }

		/// <summary>
		/// Builds a tree for a host type, with an optional material. The chained parameterless
		/// constructor runs first, so the default captions exist before anything here changes them.
		/// </summary>
		public TreeNodesInfoVM(FrameHostType ft, StructuralMaterialType mt = StructuralMaterialType.Wood)
			: this()
		{
			// Set before the switch so the wall case, which does nothing else, still records its
			// host.
			Ft = ft;
			// Floor and roof do not reassign nodes one by one. They build a complete instance with
			// the matching static builder and copy its Ct, Ft and all node properties onto this
			// one. Wall, and any other value, keeps the default nodes.
			switch (ft)
			{
				case FrameHostType.FloorFrame:
					// GetFloorInfo uses the parameterless constructor, so this call cannot recurse
					// back into this constructor.
					GetFloorInfo().SetTo(this);
					break;
				case FrameHostType.RoofFrame:
					GetRoofInfo().SetTo(this);
					break;
				case FrameHostType.WallFrame:
				default:
					break;
			}

			// For steel, both nogging nodes switch to the Bridging icon, and Nogging's preview key
			// becomes "Bridging". On a floor or roof tree, that replaces the host-prefixed key the
			// builder had set.
			if (mt == StructuralMaterialType.Steel)
			{
				_nogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Bridging.png";
				_nogging.TAG = "Nogging";
				_nogging.PreviewResourceImage = "Bridging";

				_nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Bridging.png";
				_nogging2.TAG = "Nogging";
			}
			// Runs for every material and host type. On a floor tree this replaces the
			// "FloorBridging" key that GetFloorInfo would have produced from a "Bridging" key,
			// returning it to the plain "Bridging".
			_nogging2.PreviewResourceImage = "Bridging";
			// Runs after the steel block, so on floor and roof hosts the steel Bridging icons are
			// replaced again by host-specific nogging icons.
			if (ft != FrameHostType.WallFrame)
			{
				// The enum name becomes the folder name. For example, FloorFrame gives
				// "...\Tree\FloorFrame\Noging.png" and "...\Tree\FloorFrame\ContinuousNoging.png",
				// the same folder GetFloorInfo uses.
				var frame = ft.ToString();
				_nogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "\\Noging.png";
				_nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "\\ContinuousNoging.png";
			}
		}
		/// <summary>
		/// Applies captions that depend on the global host state. Every other constructor and
		/// builder goes through here, so these captions are the starting point for all trees.
		/// </summary>
		public TreeNodesInfoVM()
		{
			// The prefix comes from GLOBAL_STATE, not from Ft. A tree built for one host while the
			// global state points at another gets the global host's caption.
			_wallFraming.DisplayName = GLOBAL_STATE.GetFrameHostString() + " " + FramingLocalizationUtils.GetString("globalCaptionFraming", "");
			// In a roof context the combined "<host> Framing" text is dropped for a dedicated roof
			// caption, again decided by global state rather than by Ft.
			if (GLOBAL_STATE.IsRoof())
			{
				_wallFraming.DisplayName = FramingLocalizationUtils.GetString("globalCaptionStudTopBottomPlateTreeNodeTextRoof", "");
			}
			// These assignments re-read the connection captions after the field initializers.
			// FConnection's key differs from its initializer, so its caption changes here.
			LConnection.DisplayName = FramingLocalizationUtils.GetString("globalCaptionLConnection", "");
			TConnection.DisplayName = FramingLocalizationUtils.GetString("globalCaptionTConnection", "");
			VConnection.DisplayName = FramingLocalizationUtils.GetString("globalCaptionVConnectionTree", "");
			FConnection.DisplayName = FramingLocalizationUtils.GetString("globalCaptionFConnection", "");
		}
		#endregion

		#region Статические методы создания деревьев
		/// <summary>
		/// Returns a new floor tree. It starts from the default nodes, points every icon at the
		/// FloorFrame folder, switches several captions to floor variants, hides door and L/T/V
		/// connections, and prefixes most preview keys with "Floor". The host-type constructor
		/// adopts the result through SetTo.
		/// </summary>
		public static TreeNodesInfoVM GetFloorInfo()
		{
			TreeNodesInfoVM tnivm = new TreeNodesInfoVM();
			tnivm.Ft = FrameHostType.FloorFrame;
			tnivm.Ct = ConfigurationType.Wood;

			// The icon paths follow one pattern: the default file name under Tree\FloorFrame.
			// GetRoofInfo uses the same names under Tree\RoofFrame, so adding a node icon means
			// adding the file in both folders.
			tnivm.CommonSettings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\Common_Settings.png";
			tnivm.WallFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\Wall_Framing.png";
			tnivm.WindowFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\Window_Framing.png";
			tnivm.DoorFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\Door_Framing.png";
			tnivm.OpeningFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\Opening_Framing.png";
			tnivm.LConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\L_Connections.png";
			tnivm.TConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\T_Connections.png";
			tnivm.FConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\Free_End_Connection.png";
			tnivm.VConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\V_Connections.png";
			tnivm.Ridge.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\Ridge.png";
			tnivm.Nogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\Noging.png";
			tnivm.Nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\ContinuousNoging.png";
			tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\ContinuousNoging.png";
			tnivm.Brace.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\Bracing.png";

			tnivm.HorAdditionalElements.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\AddHor.png";
			tnivm.VerAdditionalElements.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\AddVer.png";
			tnivm.CutOpenings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\CutOpenings.png";
			tnivm.DetailsOnHorElements.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\DetailsOnHorizontal.png";
			tnivm.DetailsOnStud.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\DetailsOnHorizontal.png";
			tnivm.VertHolesElements.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\FloorFrame\\VerticalHoles.png";
			// CommonSettings gets an absolute key here and is not included in the prefixing below,
			// so it does not become "FloorCommonSettings..." style text.
			tnivm.CommonSettings.PreviewResourceImage = "FloorWallFrame";
			// The floor variants of the detail and service-hole captions come from separate
			// localization keys. The wall defaults set by the field initializers are replaced.
			tnivm.VerAdditionalElements.DisplayName = FramingLocalizationUtils.GetString("globalCaptionAdditionalStud", "");
			tnivm.DetailsOnStud.DisplayName = FramingLocalizationUtils.GetString("tabDetailsOnStudFloor", "");
			tnivm.DetailsOnHorElements.DisplayName = FramingLocalizationUtils.GetString("tabDetailsOnHorizontalFloor", "");
			tnivm.CutOpenings.DisplayName = FramingLocalizationUtils.GetString("tabHorizontalServiceHolesFloor", "");
			tnivm.VertHolesElements.DisplayName = FramingLocalizationUtils.GetString("tabVerticalServiceHolesFloor", "");
			// Visibility set here only reaches the live tree when SetTo pushes it and
			// GLOBAL_SETTINGS.OPEN_ALL_TREE is false.
			tnivm.WindowFraming.IsVisible = true;
			tnivm.DoorFraming.IsVisible = false;
			tnivm.Ridge.IsVisible = true;
			tnivm.LConnection.IsVisible = false;
			tnivm.TConnection.IsVisible = false;
			tnivm.VConnection.IsVisible = false;
			tnivm.Ridge.DisplayName = FramingLocalizationUtils.GetString("globalCaptionRidgeStudFloor", "");

			// Prefixing keeps each node's default key as the suffix. For example, a key
			// "OpeningFrame" becomes "FloorOpeningFrame" and "Bridging" becomes "FloorBridging".
			// The additional-element, hole and detail nodes are not prefixed and keep their
			// default keys.
			var frame = "Floor";

			tnivm.WallFraming.PreviewResourceImage = frame + tnivm.WallFraming.PreviewResourceImage;
			tnivm.WindowFraming.PreviewResourceImage = frame + tnivm.WindowFraming.PreviewResourceImage;
			tnivm.DoorFraming.PreviewResourceImage = frame + tnivm.DoorFraming.PreviewResourceImage;
			tnivm.OpeningFraming.PreviewResourceImage = frame + tnivm.OpeningFraming.PreviewResourceImage;
			tnivm.LConnection.PreviewResourceImage = frame + tnivm.LConnection.PreviewResourceImage;
			tnivm.TConnection.PreviewResourceImage = frame + tnivm.TConnection.PreviewResourceImage;
			tnivm.FConnection.PreviewResourceImage = frame + tnivm.FConnection.PreviewResourceImage;
			tnivm.VConnection.PreviewResourceImage = frame + tnivm.VConnection.PreviewResourceImage;
			tnivm.Ridge.PreviewResourceImage = frame + tnivm.Ridge.PreviewResourceImage;
			tnivm.Nogging.PreviewResourceImage = frame + tnivm.Nogging.PreviewResourceImage;
			tnivm.Nogging2.PreviewResourceImage = frame + tnivm.Nogging2.PreviewResourceImage;
			tnivm.VerticalNogging.PreviewResourceImage = frame + tnivm.VerticalNogging.PreviewResourceImage;
			// Brace is assigned its own value, so its preview key stays unprefixed while the
			// others gain "Floor".
			tnivm.Brace.PreviewResourceImage = tnivm.Brace.PreviewResourceImage;
			return tnivm;
		}
		/// <summary>
		/// Returns a roof tree. It mirrors GetFloorInfo step for step, but uses the RoofFrame icon
		/// folder and the "Roof" preview prefix. The roof-specific WallFraming caption comes from
		/// the parameterless constructor's GLOBAL_STATE.IsRoof check, not from anything done here.
		/// </summary>
		public static TreeNodesInfoVM GetRoofInfo()
		{
			TreeNodesInfoVM tnivm = new TreeNodesInfoVM();
			tnivm.Ft = FrameHostType.RoofFrame;
			tnivm.Ct = ConfigurationType.Wood;

			// The same file names as the floor builder, resolved under Tree\RoofFrame.
			tnivm.CommonSettings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\Common_Settings.png";
			tnivm.WallFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\Wall_Framing.png";
			tnivm.WindowFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\Window_Framing.png";
			tnivm.DoorFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\Door_Framing.png";
			tnivm.OpeningFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\Opening_Framing.png";
			tnivm.LConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\L_Connections.png";
			tnivm.TConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\T_Connections.png";
			tnivm.FConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\Free_End_Connection.png";
			tnivm.VConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\V_Connections.png";
			tnivm.Ridge.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\Ridge.png";
			tnivm.Nogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\Noging.png";
			tnivm.Nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\ContinuousNoging.png";
			tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\ContinuousNoging.png";
			tnivm.Brace.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\Bracing.png";

			tnivm.HorAdditionalElements.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\AddHor.png";
			tnivm.VerAdditionalElements.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\AddVer.png";
			tnivm.CutOpenings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\CutOpenings.png";
			tnivm.DetailsOnHorElements.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\DetailsOnHorizontal.png";
			tnivm.DetailsOnStud.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\DetailsOnHorizontal.png";
			tnivm.VertHolesElements.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\RoofFrame\\VerticalHoles.png";
			// The roof-level settings preview key is fixed rather than prefixed, like the floor
			// version.
			tnivm.CommonSettings.PreviewResourceImage = "RoofWallFrame";
			// The caption keys are the floor ones, so floor and roof trees show the same texts for
			// these nodes and for Ridge.
			tnivm.VerAdditionalElements.DisplayName = FramingLocalizationUtils.GetString("globalCaptionAdditionalStud", "");
			tnivm.DetailsOnStud.DisplayName = FramingLocalizationUtils.GetString("tabDetailsOnStudFloor", "");
			tnivm.DetailsOnHorElements.DisplayName = FramingLocalizationUtils.GetString("tabDetailsOnHorizontalFloor", "");
			tnivm.CutOpenings.DisplayName = FramingLocalizationUtils.GetString("tabHorizontalServiceHolesFloor", "");
			tnivm.VertHolesElements.DisplayName = FramingLocalizationUtils.GetString("tabVerticalServiceHolesFloor", "");
			tnivm.WindowFraming.IsVisible = true;
			tnivm.DoorFraming.IsVisible = false;
			tnivm.Ridge.IsVisible = true;
			tnivm.LConnection.IsVisible = false;
			tnivm.TConnection.IsVisible = false;
			tnivm.VConnection.IsVisible = false;
			tnivm.Ridge.DisplayName = FramingLocalizationUtils.GetString("globalCaptionRidgeStudFloor", "");

			// For example, a key "OpeningFrame" becomes "RoofOpeningFrame". Brace again keeps its
			// key unchanged.
			var roof = "Roof";

			tnivm.WallFraming.PreviewResourceImage = roof + tnivm.WallFraming.PreviewResourceImage;
			tnivm.WindowFraming.PreviewResourceImage = roof + tnivm.WindowFraming.PreviewResourceImage;
			tnivm.DoorFraming.PreviewResourceImage = roof + tnivm.DoorFraming.PreviewResourceImage;
			tnivm.OpeningFraming.PreviewResourceImage = roof + tnivm.OpeningFraming.PreviewResourceImage;
			tnivm.LConnection.PreviewResourceImage = roof + tnivm.LConnection.PreviewResourceImage;
			tnivm.TConnection.PreviewResourceImage = roof + tnivm.TConnection.PreviewResourceImage;
			tnivm.FConnection.PreviewResourceImage = roof + tnivm.FConnection.PreviewResourceImage;
			tnivm.VConnection.PreviewResourceImage = roof + tnivm.VConnection.PreviewResourceImage;
			tnivm.Ridge.PreviewResourceImage = roof + tnivm.Ridge.PreviewResourceImage;
			tnivm.Nogging.PreviewResourceImage = roof + tnivm.Nogging.PreviewResourceImage;
			tnivm.Nogging2.PreviewResourceImage = roof + tnivm.Nogging2.PreviewResourceImage;
			tnivm.VerticalNogging.PreviewResourceImage = roof + tnivm.VerticalNogging.PreviewResourceImage;
			tnivm.Brace.PreviewResourceImage = tnivm.Brace.PreviewResourceImage;
			return tnivm;
		}

		/// <summary>
		/// Returns a wood-log tree. Siding, vertical siding and batten trees are all built on top
		/// of this one, so a change here reaches every one of them unless a later builder overrides
		/// it.
		/// </summary>
		public static TreeNodesInfoVM GetLogInfo(FrameHostType ft)
		{
			// Always starts from a wall-frame instance with default material. The host-type
			// constructor therefore only resets Nogging2's preview key to "Bridging" and changes
			// nothing host-specific.
			TreeNodesInfoVM tnivm = new TreeNodesInfoVM(FrameHostType.WallFrame);
			// WoodLog makes GetPreviewImage use the "Log" prefix for this tree.
			tnivm.Ct = ConfigurationType.WoodLog;

			// Icons come from the Tree\Log folder. The preview keys of the opening and nogging
			// nodes are fixed "Log..." keys instead of host-prefixed ones.
			tnivm.CommonSettings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\Common_Settings.png";
			tnivm.CommonSettings.PreviewResourceImage = "LogWallFrame";
			tnivm.WallFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\Wall_Framing.png";
			tnivm.WindowFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\Window_Framing.png";
			tnivm.WindowFraming.PreviewResourceImage = "LogOpeningFrame";
			tnivm.DoorFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\Door_Framing.png";
			tnivm.DoorFraming.PreviewResourceImage = "LogOpeningFrame";
			tnivm.OpeningFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\Opening_Framing.png";
			tnivm.OpeningFraming.PreviewResourceImage = "LogOpeningFrame";
			tnivm.LConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\L_Connections.png";
			tnivm.TConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\T_Connections.png";
			tnivm.FConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\Free_End_Connection.png";
			tnivm.VConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\V_Connections.png";
			tnivm.Ridge.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\Ridge.png";
			// Nogging, Nogging2 and VerticalNogging all share the "LogOpeningFrame" preview key.
			tnivm.Nogging.PreviewResourceImage = "LogOpeningFrame";
			tnivm.Nogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\Noging.png";
			tnivm.Nogging2.PreviewResourceImage = "LogOpeningFrame";
			tnivm.Nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\Noging.png";
			tnivm.VerticalNogging.PreviewResourceImage = "LogOpeningFrame";
			tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\SecondaryNoging.png";
			// A fixed English caption, not a localized one. GetSidingInfo replaces it for siding
			// trees.
			tnivm.Nogging.DisplayName = "Wood Log";
			tnivm.Brace.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\Bracing.png";
			// Log trees hide Brace, Ridge, CutOpenings and the detail and vertical-hole nodes, and
			// show all four connection nodes and both additional-element nodes.
			tnivm.Brace.IsVisible = false;
			tnivm.Ridge.IsVisible = false;
			tnivm.LConnection.IsVisible = true;
			tnivm.TConnection.IsVisible = true;
			tnivm.VConnection.IsVisible = true;
			tnivm.FConnection.IsVisible = true;
			tnivm.CutOpenings.IsVisible = false;
			tnivm.HorAdditionalElements.IsVisible = true;
			tnivm.DetailsOnStud.IsVisible = false;
			tnivm.VerAdditionalElements.IsVisible = true;
			tnivm.VertHolesElements.IsVisible = false;
			tnivm.DetailsOnHorElements.IsVisible = false;
			// This overrides the "LogOpeningFrame" key set above for DoorFraming. The later value
			// is the one that stays.
			tnivm.DoorFraming.PreviewResourceImage = "LogWallFraming_Bottom_Plate_Cut";
			tnivm.LConnection.PreviewResourceImage = "LogOpeningFrame";
			tnivm.TConnection.PreviewResourceImage = "LogOpeningFrame";
			tnivm.FConnection.PreviewResourceImage = "LogOpeningFrame";
			tnivm.VConnection.PreviewResourceImage = "LogOpeningFrame";
			// This overrides the Log\Noging.png icon assigned to Nogging2 earlier with the icon at
			// the root of Tree.
			tnivm.Nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Noging.png";
			return tnivm;

		}

		//NailerInfo
		public static TreeNodesInfoVM GetNailerInfo(FrameHostType ft, ConfigurationType cf)
		{
			// Builds a nailer tree for the given configuration type from a wall-frame base. The
			// Nail folder supplies the icons, and CommonSettings gets the "NailerWallFrame"
			// preview key.
			TreeNodesInfoVM tnivm = new TreeNodesInfoVM(FrameHostType.WallFrame);
			// Stores the caller's configuration. GetPreviewImage gives a configuration outside its
			// listed cases an empty prefix.
			tnivm.Ct = cf;

			tnivm.CommonSettings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\Common_Settings.png";
			tnivm.CommonSettings.PreviewResourceImage = "NailerWallFrame";
			tnivm.WallFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\Wall_Framing.png";
			tnivm.WindowFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\Window_Framing.png";
			tnivm.DoorFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\Door_Framing.png";
			tnivm.OpeningFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\Opening_Framing.png";
			tnivm.LConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\L_Connections.png";
			tnivm.TConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\T_Connections.png";
			tnivm.FConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\Free_End_Connection.png";
			tnivm.VConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\V_Connections.png";

			tnivm.Ridge.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\Ridge.png";

			tnivm.Nogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\Noging.png";
			tnivm.Nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\Noging.png";
			tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\SecondaryNoging.png";
			tnivm.Brace.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Nail\\Bracing.png";
			tnivm.Brace.IsVisible = false;
			// Horizontal nogging stays visible unless the concrete tool is active and
			// OPEN_ALL_TREE is off (see IsConcreteVisible).
			tnivm.Nogging.IsVisible = IsHorizontalNoggingVisible(tnivm.Ct);
			tnivm.Nogging2.IsVisible = true;
			tnivm.TConnection.IsVisible = false;
			tnivm.DetailsOnStud.IsVisible = false;
			tnivm.CutOpenings.IsVisible = false;
			tnivm.HorAdditionalElements.IsVisible = true;
			tnivm.VerAdditionalElements.IsVisible = true;
			tnivm.VertHolesElements.IsVisible = false;
			tnivm.DetailsOnHorElements.IsVisible = false;
			// TConnection was set to false a few lines above. This later assignment wins, so the T
			// connection node ends up visible.
			tnivm.TConnection.IsVisible = true;
			return tnivm;
		}
		/// <summary>
		/// Returns a vertical-siding tree. It takes the siding tree for the host and replaces the
		/// configuration type, several preview keys and icons, so every value set here overrides
		/// the siding and log builders.
		/// </summary>
		public static TreeNodesInfoVM GetVerticalSidingInfo(FrameHostType ft)
		{
			// Built from GetSidingInfo, so the host-specific branch there has already run. On
			// floor and roof hosts, the preview keys set below overwrite that branch's flooring
			// keys.
			TreeNodesInfoVM tnivm = GetSidingInfo(ft);
			tnivm.Ct = ConfigurationType.VerticalSiding;
			tnivm.CommonSettings.PreviewResourceImage = "VerticalSidingWallFrame";
			tnivm.OpeningFraming.PreviewResourceImage = "VerticalSidingOpeningFrame";
			tnivm.FConnection.PreviewResourceImage = "VerticalSidingOpeningFrame";
			tnivm.LConnection.PreviewResourceImage = "VerticalSidingOpeningFrame";
			tnivm.TConnection.PreviewResourceImage = "VerticalSidingOpeningFrame";
			// The door preview uses the bottom-plate-cut key with the VerticalSiding prefix.
			// GetPreviewImage would build a similar key for a bottom stud with the
			// "Bottom_Plate_Cut" tag.
			tnivm.DoorFraming.PreviewResourceImage = "VerticalSidingWallFraming_Bottom_Plate_Cut";

			tnivm.Nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Noging.png";
			tnivm.Nogging.PreviewResourceImage = "LogOpeningFrame";
			tnivm.Nogging2.PreviewResourceImage = "LogOpeningFrame";

			// VerticalNogging's icon is assigned twice in a row. Only the second path,
			// VerticalNoging.png, takes effect.
			tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\VerticalSiding\\Noging.png";

			tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\VerticalSiding\\VerticalNoging.png";
			// CommonSettings shares VerticalNogging's icon file.
			tnivm.CommonSettings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\VerticalSiding\\VerticalNoging.png";
			return tnivm;

		}
		/// <summary>
		/// Returns a siding tree built on the log tree, with Ct set to Siding. It then branches on
		/// the host. A wall host keeps log-style previews. Floor and roof hosts switch to flooring
		/// icons and captions. The visibility lines after the switch apply to every host and
		/// override some values set inside the branches.
		/// </summary>
		public static TreeNodesInfoVM GetSidingInfo(FrameHostType ft)
		{
			// The log builder always builds a wall tree, so ft only affects what this method does.
			TreeNodesInfoVM tnivm = GetLogInfo(ft);
			tnivm.Ct = ConfigurationType.Siding;
			tnivm.CommonSettings.PreviewResourceImage = "SidingWallFrame";
			// Unlike most calls, the second argument here is a non-empty text.
			tnivm.Nogging.DisplayName = FramingLocalizationUtils.GetString("enumFrameLayerTypeSiding", "Horizontal Siding");
			tnivm.VerticalNogging.DisplayName = FramingLocalizationUtils.GetString("globalCaptionVerticalSiding", "");
			// Any host other than wall, floor and roof falls to the empty default branch and keeps
			// the log-based values, apart from the shared lines after the switch.
			switch (ft)
			{
				case FrameHostType.WallFrame:
					// VerticalNogging's icon is first set to VerticalSiding\Noging.png and then
					// replaced a few lines later by VerticalNoging.png. The later path is the one
					// shown.
					tnivm.VerticalNogging.PreviewResourceImage = "VerticalSidingOpeningFrame";
					tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\VerticalSiding\\Noging.png";
					// Wall siding gives Nogging2 its own preview key, so it no longer shares
					// "LogOpeningFrame" with Nogging.
					tnivm.Nogging2.PreviewResourceImage = "NoggingNotAlternating";
					tnivm.Nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Noging.png";
					tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\VerticalSiding\\VerticalNoging.png";

					tnivm.DoorFraming.PreviewResourceImage = "LogWallFraming_Bottom_Plate_Cut";
					tnivm.LConnection.PreviewResourceImage = "LogOpeningFrame";
					tnivm.TConnection.PreviewResourceImage = "LogOpeningFrame";
					tnivm.FConnection.PreviewResourceImage = "LogOpeningFrame";
					tnivm.VConnection.PreviewResourceImage = "LogOpeningFrame";

					// L, F and T connections are shown for wall siding. VConnection keeps the
					// visible state set by the log builder.
					tnivm.LConnection.IsVisible = true;

					tnivm.FConnection.IsVisible = true;
					tnivm.Ridge.IsVisible = IsRidgeVisible(tnivm.Ct);
					tnivm.TConnection.IsVisible = true;
					break;
				// Floor and roof share one branch that differs only in folder names. For example,
				// RoofFrame gives the folder "Roof_Flooring", so the settings icon is
				// "...\Tree\Roof_Flooring\Common_Settings.png".
				case FrameHostType.FloorFrame:
				case FrameHostType.RoofFrame:
					string frame = "Floor";
					if (ft == FrameHostType.RoofFrame)
						frame = "Roof";
					// The settings preview key "FlooringWallFrame" is set here and set again
					// further down with the same value.
					tnivm.CommonSettings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\Common_Settings.png";
					tnivm.CommonSettings.PreviewResourceImage = "FlooringWallFrame";
					tnivm.WallFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\Wall_Framing.png";
					tnivm.WindowFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\Window_Framing.png";
					tnivm.WindowFraming.PreviewResourceImage = "LogOpeningFrame";
					tnivm.DoorFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\Door_Framing.png";
					tnivm.DoorFraming.PreviewResourceImage = "LogOpeningFrame";
					tnivm.OpeningFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\Opening_Framing.png";
					tnivm.OpeningFraming.PreviewResourceImage = "LogOpeningFrame";
					tnivm.LConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\L_Connections.png";
					tnivm.TConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\T_Connections.png";
					tnivm.FConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\Free_End_Connection.png";
					tnivm.VConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\V_Connections.png";

					tnivm.Ridge.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\Ridge.png";
					tnivm.Nogging.PreviewResourceImage = "LogOpeningFrame";
					// Nogging and Nogging2 use the same settings icon as CommonSettings from the
					// flooring folder. Only VerticalNogging gets a flooring-specific icon.
					tnivm.Nogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\Common_Settings.png";
					tnivm.Nogging2.PreviewResourceImage = "LogOpeningFrame";
					tnivm.Nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\Common_Settings.png";
					tnivm.VerticalNogging.PreviewResourceImage = "LogOpeningFrame";
					tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\FLFlooring.png";
					// A fixed English caption. Nogging and VerticalNogging get localized flooring
					// captions below.
					tnivm.Nogging2.DisplayName = "Flooring";
					tnivm.Brace.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Flooring\\Bracing.png";

					tnivm.CommonSettings.PreviewResourceImage = "FlooringWallFrame";
					// Inside this branch Brace is hidden, but the shared lines after the switch
					// recompute Brace's visibility and override this.
					tnivm.WallFraming.IsVisible = true;
					tnivm.WindowFraming.IsVisible = true;
					tnivm.DoorFraming.IsVisible = false;
					tnivm.LConnection.IsVisible = false;
					tnivm.FConnection.IsVisible = true;
					tnivm.Ridge.IsVisible = IsRidgeVisible(tnivm.Ct);
					tnivm.VConnection.IsVisible = false;
					tnivm.TConnection.IsVisible = false;

					tnivm.Nogging2.IsVisible = true;
					tnivm.Brace.IsVisible = false;
					tnivm.VerticalNogging.IsVisible = true;
					tnivm.Nogging.IsVisible = IsHorizontalNoggingVisible(tnivm.Ct);
					// For floor and roof, the vertical and horizontal nogging nodes become the
					// longitudinal and transverse flooring nodes.
					tnivm.VerticalNogging.DisplayName = FramingLocalizationUtils.GetString("glocalCaptionLongitudinalFlooring", "");
					tnivm.Nogging.DisplayName = FramingLocalizationUtils.GetString("glocalCaptionTransverseFlooring", "");

					// These three icons come from the "<host>Frame" folder, e.g.
					// "FloorFrame\AddVer.png", not from "<host>_Flooring". They point to the same
					// files as the plain floor or roof builder.
					tnivm.VerAdditionalElements.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "Frame\\AddVer.png";
					tnivm.HorAdditionalElements.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "Frame\\AddHor.png";
					tnivm.CutOpenings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "Frame\\CutOpenings.png";

					break;
				default:
					break;
			}
			// These lines run for every host and come last, so they decide the final visibility of
			// these nodes whatever the branch set.
			tnivm.CutOpenings.IsVisible = true;
			// Ridge visibility was already computed the same way in both branches. Recomputing it
			// here also covers the default branch.
			tnivm.Ridge.IsVisible = IsRidgeVisible(tnivm.Ct);
			tnivm.HorAdditionalElements.IsVisible = true;
			tnivm.VerAdditionalElements.IsVisible = true;
			// Replaces the log builder's hidden Brace and the floor branch's Brace = false. When
			// the concrete tool is not active, siding trees show Brace.
			tnivm.Brace.IsVisible = IsBraceVisible(tnivm.Ct);
			tnivm.DetailsOnStud.IsVisible = false;
			tnivm.VertHolesElements.IsVisible = false;
			tnivm.DetailsOnHorElements.IsVisible = false;
			return tnivm;
		}

		/// <summary>
		/// Ridge visibility follows IsConcreteVisible.
		/// </summary>
		private static bool IsRidgeVisible(ConfigurationType ct)
		{
			return IsConcreteVisible();
		}

		/// <summary>
		/// Brace visibility follows IsConcreteVisible.
		/// </summary>
		private static bool IsBraceVisible(ConfigurationType ct)
		{
			return IsConcreteVisible();
		}

		/// <summary>
		/// Horizontal nogging visibility follows IsConcreteVisible.
		/// </summary>
		private static bool IsHorizontalNoggingVisible(ConfigurationType ct)
		{
			return IsConcreteVisible();
		}

		/// <summary>
		/// Decides whether the nodes behind these helpers are shown. It reads global state at call
		/// time, so a tree built earlier does not follow a later change.
		/// </summary>
		public static bool IsConcreteVisible()
		{
			// False only when the concrete tool is active and OPEN_ALL_TREE is off. Concrete tool
			// on with OPEN_ALL_TREE on gives true, and any case without the concrete tool gives
			// true.
			return !GLOBAL_STATE.IsConcreteTool() || GLOBAL_SETTINGS.OPEN_ALL_TREE;
		}

		/// <summary>
		/// Returns a batten tree built on the siding tree. All connection, opening and nogging
		/// previews get batten keys. Floor and roof hosts then get batten-folder icons, while other
		/// hosts get horizontal-nailer icons and captions. Finally VerticalNogging always gets the
		/// generic vertical nogging caption.
		/// </summary>
		public static TreeNodesInfoVM GetBattenInfo(FrameHostType ft)
		{
			// Visibility computed inside GetSidingInfo used Ct = Siding. Ct is changed to Batting
			// only afterwards.
			TreeNodesInfoVM tnivm = GetSidingInfo(ft);
			// Batting gives GetPreviewImage the "Batten" prefix.
			tnivm.Ct = ConfigurationType.Batting;
			tnivm.CommonSettings.PreviewResourceImage = "SidingWallFrame";
			// Both switch branches set Nogging's caption again, so this literal only remains for
			// hosts that reach neither of them.
			tnivm.Nogging.DisplayName = "Horizontal Siding";

			// These ten keys replace the log and siding preview keys. On floor and roof, the L, T
			// and F keys are changed again below to "BattenFreeEnd".
			tnivm.WindowFraming.PreviewResourceImage = "BattenOpeningFrame";
			tnivm.DoorFraming.PreviewResourceImage = "BattenOpeningFrame";
			tnivm.OpeningFraming.PreviewResourceImage = "BattenOpeningFrame";
			tnivm.Nogging.PreviewResourceImage = "BattenOpeningFrame";
			tnivm.Nogging2.PreviewResourceImage = "BattenOpeningFrame";
			tnivm.VerticalNogging.PreviewResourceImage = "BattenOpeningFrame";
			tnivm.LConnection.PreviewResourceImage = "BattenOpeningFrame";
			tnivm.TConnection.PreviewResourceImage = "BattenOpeningFrame";
			tnivm.FConnection.PreviewResourceImage = "BattenOpeningFrame";
			tnivm.VConnection.PreviewResourceImage = "BattenOpeningFrame";

			// Only floor and roof get their own case. Wall and every other host go through the
			// default branch.
			switch (ft)
			{
				case FrameHostType.FloorFrame:
				case FrameHostType.RoofFrame:
					string frame = "Floor";
					if (ft == FrameHostType.RoofFrame)
						frame = "Roof";
					// The folder is "<host>_Batten". For example, FloorFrame gives
					// "...\Tree\Floor_Batten\Common_Settings.png".
					tnivm.CommonSettings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\Common_Settings.png";
					tnivm.WallFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\Wall_Framing.png";
					tnivm.WindowFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\Window_Framing.png";
					tnivm.DoorFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\Door_Framing.png";
					tnivm.OpeningFraming.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\Opening_Framing.png";
					tnivm.LConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\L_Connections.png";
					tnivm.TConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\T_Connections.png";
					tnivm.FConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\Free_End_Connection.png";
					tnivm.VConnection.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\V_Connections.png";
					tnivm.Ridge.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\Ridge.png";
					tnivm.Nogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\Noging.png";
					tnivm.Nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\Noging.png";
					// VerticalNogging's icon is the only one here taken from the "<host>Frame"
					// folder rather than the batten folder.
					tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "Frame\\ContinuousNoging.png";
					tnivm.Brace.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\" + frame + "_Batten\\Bracing.png";

					// Replaces the "SidingWallFrame" key set at the start of this method.
					tnivm.CommonSettings.PreviewResourceImage = "BattenWallFrame";
					tnivm.Nogging.DisplayName = "Batten";
					tnivm.LConnection.PreviewResourceImage = "BattenFreeEnd";
					tnivm.TConnection.PreviewResourceImage = "BattenFreeEnd";
					tnivm.FConnection.PreviewResourceImage = "BattenFreeEnd";
					tnivm.WallFraming.IsVisible = true;
					tnivm.LConnection.IsVisible = false;
					tnivm.FConnection.IsVisible = true;
					tnivm.Ridge.IsVisible = IsRidgeVisible(tnivm.Ct);
					tnivm.TConnection.IsVisible = false;
					// On floor and roof batten trees, Nogging2 is hidden and VerticalNogging is
					// shown. The siding builder had shown Nogging2 on floor and roof.
					tnivm.Nogging2.IsVisible = false;
					tnivm.VerticalNogging.IsVisible = true;
					break;
				// Wall batten trees become horizontal nailer trees: new captions for both nogging
				// nodes, HorizontalNailer icons and a "HorizontalNailerWallFrame" preview key.
				default:
					tnivm.VerticalNogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Log\\SecondaryNoging.png";
					tnivm.Nogging.DisplayName = FramingLocalizationUtils.GetString("globalCaptionHorizontalNailer", "");
					tnivm.Nogging2.DisplayName = FramingLocalizationUtils.GetString("globalCaptionHorizontalNailer2", "");

					tnivm.Nogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Noging.png";

					// Nogging's icon is assigned twice in a row. The HorizontalNailer path set
					// last is the one that stays. CommonSettings gets the same file.
					tnivm.Nogging.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\HorizontalNailer\\Noging.png";

					tnivm.CommonSettings.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\HorizontalNailer\\Noging.png";
					tnivm.Nogging2.ResourceImage = "pack://application:,,,/GalvoLio.Revit.FramingExtensions4D;component\\Forms\\Resources\\Images\\Tree\\Noging.png";
					tnivm.CommonSettings.PreviewResourceImage = "HorizontalNailerWallFrame";
					tnivm.LConnection.IsVisible = true;

					tnivm.FConnection.IsVisible = true;
					tnivm.Ridge.IsVisible = IsRidgeVisible(tnivm.Ct);
					break;
			}
			// Runs for every host and replaces the vertical siding caption that GetSidingInfo
			// assigned.
			tnivm.VerticalNogging.DisplayName = FramingLocalizationUtils.GetString("globalCaptionVerticalNoggingTree", "");
			return tnivm;
		}
		#endregion
		/// <summary>
		/// Copies this instance's Ct, Ft and all twenty node properties onto another instance. The
		/// host-type constructor uses it to take over a builder's result. A null target leaves
		/// everything unchanged.
		/// </summary>
		public void SetTo(TreeNodesInfoVM TreeInfo)
		{
			if (TreeInfo != null)
			{
				TreeInfo.Ct = Ct;
				TreeInfo.Ft = Ft;

				// Ct and Ft are copied together with the nodes, so GetPreviewImage on the target
				// uses the builder's configuration and host.
				TreeInfo.CommonSettings = CommonSettings;
				TreeInfo.WallFraming = WallFraming;
				TreeInfo.WindowFraming = WindowFraming;
				TreeInfo.DoorFraming = DoorFraming;
				TreeInfo.OpeningFraming = OpeningFraming;
				TreeInfo.LConnection = LConnection;
				TreeInfo.TConnection = TConnection;
				TreeInfo.FConnection = FConnection;
				TreeInfo.VConnection = VConnection;
				TreeInfo.Ridge = Ridge;
				TreeInfo.Nogging = Nogging;
				TreeInfo.Nogging2 = Nogging2;
				TreeInfo.VerticalNogging = VerticalNogging;
				TreeInfo.Brace = Brace;
				TreeInfo.CutOpenings = CutOpenings;
				TreeInfo.HorAdditionalElements = HorAdditionalElements;
				TreeInfo.VerAdditionalElements = VerAdditionalElements;
				TreeInfo.VertHolesElements = VertHolesElements;
				TreeInfo.DetailsOnHorElements = DetailsOnHorElements;
				TreeInfo.DetailsOnStud = DetailsOnStud;
			}
		}
		/// <summary>
		/// Pushes caption, icon and visibility onto the live tree tabs, matching each tab by its
		/// TAG. Each lookup has its own try, so a null collection or a tab that throws on TAG only
		/// skips that one node. A missing tag gives null and changes nothing. With duplicate tags,
		/// only the first matching tab is updated.
		/// </summary>
		internal void SetTo(ObservableCollectionEx<NameIRuleParameterProviderExtended> TreeTabs)
		{
			// These tab TAG strings are separate from the node keys given to TreeNodeInfoVM.
			// Renaming a tab tag needs a matching change here.
			try	{ SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "CommonSettings"), CommonSettings);				} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "WallFraming"), WallFraming);						} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "WindowFraming"), WindowFraming);					} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "DoorFraming"), DoorFraming);						} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "OpeningFraming"), OpeningFraming);					} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "LConnection"), LConnection);						} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "TConnection"), TConnection);						} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "FConnection"), FConnection);						} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "VConnection"), VConnection);						} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "Ridge"), Ridge);									} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "Nogging"), Nogging);								} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "Nogging2"), Nogging2);								} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "VerticalNogging"), VerticalNogging);				} catch {}
			// Tabs tagged "Bridging" and "Bridging2" receive the same node data as "Nogging" and
			// "Nogging2", so either naming of the nogging tabs is updated.
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "Bridging"), Nogging);								} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "Bridging2"), Nogging2);							} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "CutOpenings"), CutOpenings);						} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "Brace"), Brace);									} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "HorAdditionalElements"), HorAdditionalElements);	} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "VerAdditionalElements"), VerAdditionalElements);	} catch {}
			// The tab tag "VerHoleElements" maps to the VertHolesElements node. The spelling must
			// match the tag used on the tab, which SetTabNames also checks.
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "VerHoleElements"), VertHolesElements);				} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "DetailsOnHorElements"), DetailsOnHorElements);		} catch {}
			try {	SetTo(TreeTabs.FirstOrDefault(x => x.TAG == "DetailsOnStud"), DetailsOnStud);					} catch {}
		}

		/// <summary>
		/// Copies one node onto one tab. A null tab is skipped. Any exception, such as a null
		/// nodeInfo, is swallowed so the caller can go on to the next tag.
		/// </summary>
		private void SetTo(NameIRuleParameterProviderExtended realNode, TreeNodeInfoVM nodeInfo)
		{
			try
			{
				if (realNode != null)
				{
					realNode.Name = nodeInfo.DisplayName;
					realNode.ImageResourceName = nodeInfo.ResourceImage;
					// When OPEN_ALL_TREE is on, tab visibility is left as it is, so every node the
					// tab already shows stays visible regardless of the builder's flags.
					if (GLOBAL_SETTINGS.OPEN_ALL_TREE == false) 
						realNode.IsVisible = nodeInfo.IsVisible;
				}
			}
			catch { }
		}

		/// <summary>
		/// Maps a tree tag and stud type to a preview image key. A prefix comes from Ct, or from Ft
		/// for Wood, and is added in front of a fixed suffix. For example, Batting with tag
		/// "DoorFraming" and KingStud gives "BattenDoorFraming_King_Studs". Fallback cases return
		/// the node's stored preview key, which is already complete.
		/// </summary>
		public string GetPreviewImage(string tag, Classes.Mark.StudType studType)
		{
			// An empty prefix covers Wood on a wall host and every configuration not listed, such
			// as the nailer types, so their keys are the bare suffixes.
			string prefix = string.Empty;
			switch (Ct)
			{
				case ConfigurationType.VerticalSiding:
					prefix = "VerticalSiding";
					break;
				// Log and horizontal siding share the "Log" prefix, matching the "Log..." keys set
				// by GetLogInfo and GetSidingInfo.
				case ConfigurationType.WoodLog:
				case ConfigurationType.Siding:
					prefix = "Log";
					break;
				case ConfigurationType.Batting:
					prefix = "Batten";
					break;
				// Roof hosts also get the "Floor" prefix here, even though GetRoofInfo stores
				// "Roof..." keys on the nodes.
				case ConfigurationType.Wood:
					switch (Ft)
					{
						case FrameHostType.WallFrame:
							break;
						case FrameHostType.FloorFrame:
						case FrameHostType.RoofFrame:
							prefix = "Floor";
							break;
						default:
							break;
					}
					break;
				default:
					break;
			}


			// Every branch inside returns. The fallback after the catch is reached only when
			// something inside throws, such as a null WindowFraming or DoorFraming node.
			try
			{
				// A null tag matches no case label and goes to the default branch without
				// throwing.
				switch (tag)
				{
					case "OpeningFraming":
					case "WindowFraming":
						switch (studType)
						{
							case Classes.Mark.StudType.HeaderStud:
							case Classes.Mark.StudType.TopSupportHeaderStud:
								return prefix + "WindowFraming_Header";
							case Classes.Mark.StudType.KingStud:
								return prefix + "WindowFraming_King_Studs";
							case Classes.Mark.StudType.SillStud:
								return prefix + "WindowFraming_Sill";
							case Classes.Mark.StudType.TrimmerStud:
								return prefix + "WindowFraming_Trimmer_Studs";
							case Classes.Mark.StudType.TopTrimmerStud:
								return prefix + "WindowFraming_Top_Trimmer_Studs";
							case Classes.Mark.StudType.BottomCripleStud:
								return prefix + "WindowFraming_Bottom_Cripple_Studs";
							case Classes.Mark.StudType.TopCrippleStud:
								return prefix + "WindowFraming_Top_Cripple_Studs";
							case Classes.Mark.StudType.BottomTrimmerStud:
								return prefix + "WindowFraming_Bottom_Trimmer_Studs";
							default:
								// Unlisted stud types return WindowFraming's stored key, with no
								// prefix added, for both the window and opening tags.
								return this.WindowFraming.PreviewResourceImage;
						}
					case "DoorFraming":
						switch (studType)
						{
							case Classes.Mark.StudType.HeaderStud:
							case Classes.Mark.StudType.TopSupportHeaderStud:
								return prefix + "DoorFraming_Header";
							case Classes.Mark.StudType.KingStud:
								return prefix + "DoorFraming_King_Studs";
							case Classes.Mark.StudType.SillStud:
								// A sill on a door uses the window sill image, with the current
								// prefix.
								return prefix + "WindowFraming_Sill";
							case Classes.Mark.StudType.TrimmerStud:
								return prefix + "DoorFraming_Trimmer_Studs";
							case Classes.Mark.StudType.TopTrimmerStud:
								return prefix + "DoorFraming_Top_Trimmer_Studs";
							case Classes.Mark.StudType.TopCrippleStud:
								return prefix + "DoorFraming_Top_Cripple_Studs";
							case Classes.Mark.StudType.BottomTrimmerStud:
							case Classes.Mark.StudType.BottomCripleStud:
							default:
								// Bottom trimmer and bottom cripple studs on doors have no image
								// of their own and use DoorFraming's stored key, like any unlisted
								// type.
								return this.DoorFraming.PreviewResourceImage;
						}
					default:
						// For every other tag the stud type decides. The tag itself only matters
						// for bottom plates and nogging studs.
						switch (studType)
						{
							case Classes.Mark.StudType.TopStud:
								return prefix + "WallFraming_Top_Plate";
							case Classes.Mark.StudType.BottomStud:
								// The bottom plate variant is taken from the tag. Any other tag,
								// including null, gives the plain bottom plate key.
								switch (tag)
								{
									case "Bottom_Plate_Cut":
										return prefix + "WallFraming_Bottom_Plate_Cut";
									case "Bottom_Plate__Not_Cut":
										return prefix + "WallFraming_Bottom_Plate__Not_Cut";
									default:
										return prefix + "WallFraming_Bottom_Plate";
								}
							// Nogging studs use the tag as the suffix. For example, Wood on a
							// floor host with tag "Bridging" gives "FloorBridging".
							case Classes.Mark.StudType.NoggingStud:
								return prefix + tag;
							case Classes.Mark.StudType.VerticalStud:
								return prefix + "WallFraming_Vertical_Stud";
							case Classes.Mark.StudType.WallEndFEnd:
							default:
								// Wall end stud types and all unlisted ones fall back to the
								// opening frame key. For example, Siding with a WallEndFEnd stud
								// gives "LogOpeningFrame".
								return prefix + "OpeningFrame";
						}
				}

			}
			catch { }
			// Reached only after an exception in the try. It returns OpeningFraming's stored key,
			// which itself throws if that node is null.
			return this.OpeningFraming.PreviewResourceImage;
		}
		/// <summary>
		/// Renames the rule parameters shown under each tab, using StudTypeUtilities names for this
		/// tree's Ct and the given material. Opening tabs with nested door lists are renamed one
		/// level deeper as well. Each tab and each nested walk has its own try, so a failure only
		/// skips the tab where it happens. A null collection does nothing.
		/// </summary>
		public void SetTabNames(ObservableCollectionEx<NameIRuleParameterProviderExtended> treeTabs, StructuralMaterialType mt)
		{
			try
			{
				if (treeTabs != null)
				{
					foreach (var tab in treeTabs)
					{
						try
						{
							// Tabs with no rule providers are skipped, and so are the five listed
							// detail, hole and additional-element tabs, whose item names are left
							// as they are.
							if ((tab?.RuleParamProvider != null) 
							 && tab.TAG != "DetailsOnHorElements"
							 && tab.TAG != "VerHoleElements"
							 && tab.TAG != "DetailsOnStud"
							 && tab.TAG != "AdditionalDetails"
							 && tab.TAG != "HorAdditionalElements"
							 )
							{
								foreach (var item in tab.RuleParamProvider)
								{
									// An item tagged "CustomDisplayName" is left completely alone,
									// including the nested walk below.
									if ((item.TAG == "CustomDisplayName") == false)
									{
										// These three tags keep their current DisplayName, but if
										// they are double-tab opening providers their nested lists
										// are still renamed.
										if (item.TAG != "CustomHeaderSill" && item.TAG != "JoinedOpeningBottomTrimmer" && item.TAG != "JoinedTrimmerCustomType")
										{
											// The item's GroupName is the fallback name when the
											// stud type is INVALID or no stud-type name is found.
											var name = GetTabName(Ct, item.TAG, item.GroupName, item.StudsType, mt);
											// Nogging items get a Roman-numeral suffix from their
											// index, and nogging blocks get their own index text.
											// The NoggingInfoVM check comes first, so an item
											// matching both types takes the Roman-numeral suffix.
											if (item is Classes.DataClasses.DefaultConfig.ViewModel.NoggingInfoVM vm)
											{
												item.DisplayName = name + Classes.DataClasses.DefaultConfig.ViewModel.NoggingInfoVM.GetRomanNumberFromIndexSkipFirst(vm.Index);
											}
											else if (item is Classes.DataClasses.DefaultConfig.ViewModel.Noggings.NoggingBlockVm blockHolder)
											{
												item.DisplayName = name + blockHolder.GetIndexString();
											}
											else
											{
												item.DisplayName = name;
											}
										}

										// Opening providers hold door-style parameter lists inside
										// their rule parameters. Only values that are an
										// ObservableCollectionEx of IRuleParameterExtendedProvider
										// are walked. Any other value is skipped.
										if (item is Classes.DataClasses.DefaultConfig.ViewModel.Openings.DoubleTabOpeningRuleParameterProviderBase w)
										{
											try
											{
												foreach (var rpe in w.RuleParameters)
												{
													// The nested lists are renamed with the same rules
													// as the top level: the same name source and the
													// same suffix choice.
													if (rpe.ValueObject is ObservableCollectionEx<Classes.DataClasses.DefaultConfig.IRuleParameterExtendedProvider> listOfDoors)
													{
														foreach (var rp in listOfDoors)
														{
															// Nested entries skip null, CustomHeaderSill and
															// CustomDisplayName. Unlike the top level,
															// JoinedOpeningBottomTrimmer and
															// JoinedTrimmerCustomType are renamed here.
															if (rp != null && rp.TAG != "CustomHeaderSill" && rp.TAG != "CustomDisplayName")
															{
																var name = GetTabName(Ct, rp.TAG, rp.GroupName, rp.StudsType, mt);
																if (rp is Classes.DataClasses.DefaultConfig.ViewModel.NoggingInfoVM vm)
																{
																	rp.DisplayName = name + Classes.DataClasses.DefaultConfig.ViewModel.NoggingInfoVM.GetRomanNumberFromIndexSkipFirst(vm.Index);
																}
																else if (rp is Classes.DataClasses.DefaultConfig.ViewModel.Noggings.NoggingBlockVm blockHolder)
																{
																	rp.DisplayName = name + blockHolder.GetIndexString();
																}
																else
																{
																	rp.DisplayName = name;
																}
															}
														}
													}
												}
											}
											catch { }
										}
									}
								}
							}

						}
						catch { }
					}
				}
			}
			catch { }
		}

		/// <summary>
		/// Returns the stud-type name for the configuration, tag and material if one is available,
		/// or else the given default. An exception in the lookup also yields the default.
		/// </summary>
		private string GetTabName(ConfigurationType ct, string tabTag, string defaultValue, Classes.Mark.StudType st, StructuralMaterialType mt)
		{
			try
			{
				// INVALID skips the lookup, so items without a stud type always keep their default
				// name.
				if (st != Classes.Mark.StudType.INVALID)
				{
					// A null, empty or whitespace-only result is treated as no name, and the
					// default is used instead.
					var name = Classes.Mark.StudTypeUtilities.GetEnumName(st, ct, mt, tabTag);
					if (string.IsNullOrWhiteSpace(name) == false)
					{
						return name;
					}
				}
			}
			catch { }
			// Reached for INVALID, a blank lookup result or an exception. For example, an item
			// with stud type INVALID and GroupName "Header" is named "Header".
			return defaultValue;
		}
	}
}
