using System.Collections.Generic;
using System.Data;
using Autodesk.Revit.DB;

namespace GalvoLio.Revit.SmartSheets.Classes;

/// <summary>
/// What one placing run does: the sheets, the template viewports (one a column of the view map), the view map
/// (one row a sheet) and the options taken from the template views.
/// </summary>
public class SheetGeneratorInfo
{
    public List<SheetInfo> Sheets { get; set; } = new List<SheetInfo>();
    public List<ViewInfo> Views { get; set; } = new List<ViewInfo>();
    public List<Element> TemplateViewports { get; set; } = new List<Element>();
    public List<List<ViewInfo>> ViewMap { get; set; } = new List<List<ViewInfo>>();

    public bool OriginToOrigin { get; set; }
    public bool CenterToCenter { get; set; } = true;
    public bool Crop { get; set; }
    public bool KeepCrop { get; set; }
    public bool Scale { get; set; }
    public bool VisualStyle { get; set; }
    public bool DetailLevel { get; set; }
    public bool ViewTemplate { get; set; }
    public bool DeleteViewport { get; set; }

    /// <summary>
    /// A run with the same options and nothing to place yet.
    /// </summary>
    public SheetGeneratorInfo CloneProperties()
    {
        return new SheetGeneratorInfo
        {
            OriginToOrigin = OriginToOrigin,
            CenterToCenter = CenterToCenter,
            Crop = Crop,
            KeepCrop = KeepCrop,
            Scale = Scale,
            VisualStyle = VisualStyle,
            DetailLevel = DetailLevel,
            ViewTemplate = ViewTemplate,
            DeleteViewport = DeleteViewport
        };
    }

    /// <summary>
    /// The template viewports to choose from: the viewport's unique id, "sheet : view" and the viewport.
    /// </summary>
    public DataView GetTemplateViewportsDatasource(SortedDictionary<string, ViewInfo> views)
    {
        var table = new DataTable();
        table.Columns.Add(GlobalConstantsSS.ColumnName_Value, typeof(string));
        table.Columns.Add(GlobalConstantsSS.ColumnName_Display, typeof(string));
        table.Columns.Add(GlobalConstantsSS.ColumnName_Element, typeof(Element));
        foreach (Element viewport in TemplateViewports)
        {
            ViewInfo viewInfo = ViewManager.GetInfo(ViewManager.GetView(viewport, views, false));
            ViewSheet sheet = SheetManager.GetSheet1(viewport);
            string display = (sheet != null ? new SheetInfo { Sheet = sheet } + " : " : "") + (viewInfo != null ? viewInfo.DisplayName : viewport.Name);
            table.Rows.Add(viewport.UniqueId, display, viewport);
        }
        return table.DefaultView;
    }
}
