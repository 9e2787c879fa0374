/*
 * Holds only string constants, grouped by prefix: table column names, placing option names, the
 * tooltip texts for those options, names of kept option sets and two parameter names. The tooltips
 * pair with the option names by suffix; DeleteViewport has a name but no tooltip.
 */
namespace GalvoLio.Revit.SmartSheets;

/// <summary>
/// The names that the tables, the bindings and the kept option sets of SmartSheets share.
/// </summary>
public static class GlobalConstantsSS
{
    public const string ColumnName_Selected = "Selected";
    public const string ColumnName_ViewName = "ViewName";
    public const string ColumnName_ViewType = "ViewType";
    public const string ColumnName_Discipline = "Discipline";
    public const string ColumnName_ElementType = "ElementType";
    public const string ColumnName_SheetName = "SheetName";
    public const string ColumnName_View = "View";
    public const string ColumnName_DisplayName = "DisplayName";
    public const string ColumnName_ViewInfo = "ViewInfo";
    public const string ColumnName_SheetInfo = "SheetInfo";
    public const string ColumnName_Name = "Name";
    public const string ColumnName_SheetColumn = "SheetColumn";
    public const string ColumnName_ViewColumn = "ViewColumn";
    public const string ColumnName_ViewportColumn = "ViewportColumn";
    /// <summary>
    /// Value, Display and Element are the three columns of the template viewport table that
    /// SheetGeneratorInfo builds, holding the viewport's unique id, the "sheet : view" text and the
    /// viewport itself.
    /// </summary>
    public const string ColumnName_Value = "Value";
    public const string ColumnName_Display = "Display";
    public const string ColumnName_Element = "Element";
    public const string ColumnName_AGAElementHid = "AGAElementHid";

    /// <summary>
    /// These option names match the boolean properties of SheetGeneratorInfo by name, except
    /// PlacementMethodOrigin, whose meaning matches OriginToOrigin.
    /// </summary>
    public const string RuleParameterName_Scale = "Scale";
    public const string RuleParameterName_Crop = "Crop";
    public const string RuleParameterName_KeepCrop = "KeepCrop";
    public const string RuleParameterName_VisualStyle = "VisualStyle";
    public const string RuleParameterName_DetailLevel = "DetailLevel";
    public const string RuleParameterName_PlacementMethodOrigin = "PlacementMethodOrigin";
    public const string RuleParameterName_ViewTemplate = "ViewTemplate";
    public const string RuleParameterName_DeleteViewport = "DeleteViewport";

    public const string RuleParameterToolTip_Scale = "The placed view takes the scale of the template view.";
    public const string RuleParameterToolTip_Crop = "The placed view takes the crop region of the template view.";
    /// <summary>
    /// When placing, the template's crop box is multiplied by view scale over template scale; for
    /// example, a template at 100 and a view at 50 halve the box.
    /// </summary>
    public const string RuleParameterToolTip_KeepCrop = "The crop region keeps its size on the sheet when the scales differ.";
    public const string RuleParameterToolTip_VisualStyle = "The placed view takes the visual style of the template view.";
    public const string RuleParameterToolTip_DetailLevel = "The placed view takes the detail level of the template view.";
    /// <summary>
    /// When this option is off, the new viewport keeps its centre at the template viewport's
    /// centre.
    /// </summary>
    public const string RuleParameterToolTip_PlacementMethodOrigin = "The model origins of the views line up on the sheet; else the viewport centres do.";
    public const string RuleParameterToolTip_ViewTemplate = "The placed view takes the view template of the template view.";

    public const string RuleParameterSetName_Core = "SmartSheetsCore";
    public const string RuleParameterSetName_Mini = "SmartSheetsMini";
    public const string RuleParameterSetName_DeleteViewport = "SmartSheetsDeleteViewport";
    public const string RuleParameterSetName_ViewportsSheets = "SmartSheetsViewportsSheets";

    public const string ParameterName_MainView = "Main View";
    public const string ParameterName_Title_on_Sheet = "Sheet Name from Title on Sheet";
}
