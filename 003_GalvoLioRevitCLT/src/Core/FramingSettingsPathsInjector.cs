using System.IO;
using GalvoLio.Revit.CLT.Menu;
using GalvoLio.Revit.CLT.Properties;
using GalvoLio.Utilities.AppDomainUtils;

namespace GalvoLio.Revit.CLT.Core;

/// <summary>
/// Points the tool a CLT menu starts at the CLT's (or OAK's) own settings: each method is handed to a tool as its
/// calledFromCLT callback, which the tool runs once it has set up its own product folders.
/// </summary>
public class FramingSettingsPathsInjector
{
    private readonly string _productFolder;
    private readonly string _subProductFolder;

    public FramingSettingsPathsInjector()
    {
        var isOak = CreateMenu.IsOAK();
        _productFolder = isOak ? ResourcesOAK.ApplicationData_ProductG25 : Resources.ApplicationData_ProductG25;
        _subProductFolder = isOak ? ResourcesOAK.ApplicationData_SubProductG25 : Resources.ApplicationData_SubProductG25;
    }

    public void SetSortMarkToolSettingsPath() => SetToolSettingsPath("SortMark");

    public void SetTrussToolSettingsPath() => SetToolSettingsPath("TrussRT");

    public void SetSmartConnectionsToolSettingsPath() => SetToolSettingsPath("SmartConnections");

    public void SetSmartAssembliesToolSettingsPath() => SetToolSettingsPath("SmartAssemblies");

    public void SetSmartViewsToolSettingsPath() => SetToolSettingsPath("SmartViews");

    public void SetSmartDimensionsToolSettingsPath() => SetToolSettingsPath("SmartDimensions");

    public void SetWallToolSettingsPath() => SetToolSettingsPath("WallPlus");

    public void SetRoofToolSettingsPath() => SetToolSettingsPath("RoofPlus");

    public void SetFloorToolSettingsPath() => SetToolSettingsPath("FloorPlus");

    public void SetCltToolSettings() => SetToolSettingsPath("");

    /// <summary>
    /// The tool keeps its settings in its own folder of the CLT's folder, e.g. GalvoLio\CLT\SortMark; the CLT's own
    /// tools in the CLT's folder.
    /// </summary>
    private void SetToolSettingsPath(string toolFolder)
    {
        ConfigAppDomain.SetValue("ApplicationData_ProductG25", _productFolder);
        ConfigAppDomain.SetValue("ApplicationData_SubProductG25", _subProductFolder);
        ConfigAppDomain.SetValue("ApplicationData_SubProductG25StaticFolder", Path.Combine(_subProductFolder, toolFolder));
        ConfigAppDomain.SetValue("ApplicationData_SubProductG25CLT", toolFolder);
    }
}
