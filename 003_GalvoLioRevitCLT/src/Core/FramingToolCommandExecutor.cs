using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.FramingExtensions4D;

namespace GalvoLio.Revit.CLT.Core;

/// <summary>
/// The start of a framing tool of one host product (walls, roofs, or floors and ceilings).
/// </summary>
public delegate Result HostCommandStart(UIApplication uiApp, Action calledFromCLT, bool checkForLicence);

/// <summary>
/// Runs a framing tool of each host product on the selected hosts of its categories (and their frame members), with
/// the settings of that product, and gives the selection back afterwards.
/// </summary>
public class FramingToolCommandExecutor
{
    private readonly UIApplication _uiApp;
    private readonly UIDocument _uiDoc;
    private readonly FramingSettingsPathsInjector _framingSettingsPathsInjector;
    private readonly List<ElementId> _selection;
    private List<Element> _hosts = new List<Element>();
    private List<FamilyInstance> _frames = new List<FamilyInstance>();

    public FramingToolCommandExecutor(UIApplication uiApp, UIDocument uiDoc, FramingSettingsPathsInjector framingSettingsPathsInjector)
    {
        _uiApp = uiApp;
        _uiDoc = uiDoc;
        _framingSettingsPathsInjector = framingSettingsPathsInjector;
        _selection = uiDoc.Selection.GetElementIds().ToList();
    }

    /// <summary>
    /// The tools work on the selected hosts.
    /// </summary>
    public void SetSelectedHosts()
    {
        _hosts = SelectionUtils.GetSelectionElements(_uiDoc).Where(IsHost).ToList();
        _frames = new List<FamilyInstance>();
    }

    /// <summary>
    /// The tools work on the selected hosts and on the hosts of the selected frame members, each with the selected
    /// members of its frame.
    /// </summary>
    public void SetWallAndFramesElements()
    {
        var selected = SelectionUtils.GetSelectionElements(_uiDoc);
        _frames = selected.OfType<FamilyInstance>().Where(x => x.Host != null && IsHost(x.Host)).ToList();
        _hosts = selected.Where(IsHost).Concat(_frames.Select(x => x.Host)).GroupBy(x => x.Id).Select(x => x.First()).ToList();
    }

    public void CallHostsCommand(HostCommandStart command, params BuiltInCategory[] categories)
    {
        var hosts = HostsOf(categories);
        Call(command, hosts.Select(x => x.Id), categories);
    }

    public void CallHostsAndFramesCommand(HostCommandStart command, params BuiltInCategory[] categories)
    {
        var hosts = HostsOf(categories);
        var hostIds = hosts.Select(x => x.Id).ToList();
        Call(command, hostIds.Concat(_frames.Where(x => hostIds.Contains(x.Host.Id)).Select(x => x.Id)), categories);
    }

    private void Call(HostCommandStart command, IEnumerable<ElementId> elementIds, BuiltInCategory[] categories)
    {
        var ids = elementIds.ToList();
        if (ids.Count == 0)
            return;
        _uiDoc.Selection.SetElementIds(ids);
        Action settingsPath;
        if (categories.Contains(BuiltInCategory.OST_Walls))
        {
            GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Wall;
            settingsPath = _framingSettingsPathsInjector.SetWallToolSettingsPath;
        }
        else if (categories.Contains(BuiltInCategory.OST_Roofs))
        {
            GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Roof;
            settingsPath = _framingSettingsPathsInjector.SetRoofToolSettingsPath;
        }
        else
        {
            GLOBAL_STATE.FRAME_HOST_TYPE = FrameHostType.Floor;
            settingsPath = _framingSettingsPathsInjector.SetFloorToolSettingsPath;
        }
        try
        {
            command(_uiApp, settingsPath, false);
        }
        finally
        {
            _uiDoc.Selection.SetElementIds(_selection);
        }
    }

    private List<Element> HostsOf(BuiltInCategory[] categories)
    {
        return _hosts.Where(x => categories.Contains((BuiltInCategory)x.Category.Id.Value)).ToList();
    }

    private static bool IsHost(Element element)
    {
        if (element.Category == null)
            return false;
        var category = (BuiltInCategory)element.Category.Id.Value;
        return category == BuiltInCategory.OST_Walls || category == BuiltInCategory.OST_Roofs
            || category == BuiltInCategory.OST_Floors || category == BuiltInCategory.OST_Ceilings;
    }
}
