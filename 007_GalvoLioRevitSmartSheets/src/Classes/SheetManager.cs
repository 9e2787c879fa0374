using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using GalvoLio.ElementExtentions;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions.Common;
using GalvoLio.Revit.Extentions.Utilities;
using GalvoLio.Revit.SmartSheets.Forms;
using GalvoLio.Utilities.Comparers;
using Tallenex.Mui;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.SmartSheets.Classes;

/// <summary>
/// Creates sheets from a template sheet and places views on sheets where the template viewports stand.
/// </summary>
public class SheetManager
{
    public enum SheetsCreationMode
    {
        AllViews,
        LevelPlans,
        BuildingViews
    }

    /// <summary>
    /// No message boxes: what goes wrong is only logged.
    /// </summary>
    public static bool Silent;

    /// <summary>
    /// What goes wrong is written to the LoggerByDataTable.
    /// </summary>
    public static bool Logging;

    public static CheckBox CheckBoxOnlyNotSelectedViews;

    private static Document ActiveDocument => CommonUiApplication.Application.ActiveUIDocument.Document;

    /// <summary>
    /// The sheets of the active document by "number - name", in the order people read the numbers.
    /// </summary>
    public static SortedDictionary<string, SheetInfo> GetSheets()
    {
        var sheets = new SortedDictionary<string, SheetInfo>(new AlphanumComparatorIvariantCultureInfo<string>());
        foreach (ViewSheet sheet in CollectorUtils.GetElementsOfClass(ActiveDocument, typeof(ViewSheet)).Cast<ViewSheet>().Where(s => !s.IsTemplate))
        {
            var info = new SheetInfo { Sheet = sheet };
            sheets[info.ToString()] = info;
        }
        return sheets;
    }

    public static ViewSheet GetSheet(SheetInfo sheetInfo)
    {
        return sheetInfo?.Sheet;
    }

    /// <summary>
    /// The sheet a viewport or schedule instance stands on.
    /// </summary>
    public static ViewSheet GetSheet1(Element viewport)
    {
        return viewport.Document.GetElement(viewport.OwnerViewId) as ViewSheet;
    }

    public static List<View> GetViewsOnSheet(ViewSheet sheet)
    {
        return ViewUtils.GetViewsOnSheet(sheet).ToList();
    }

    /// <summary>
    /// One row a sheet, each with the views.
    /// </summary>
    public static List<List<ViewInfo>> GetViewsMap(List<SheetInfo> sheets, List<ViewInfo> views)
    {
        return sheets.Select(s => views.ToList()).ToList();
    }

    /// <summary>
    /// Places the view map: row r on config.Sheets[r] (when there is none, on the sheet of the template viewport),
    /// column c where template viewport c stands, with the template view's settings the options ask for. A view
    /// that stands on a sheet already, or is to be duplicated, goes on as a copy. With DeleteViewport, a replaced
    /// template viewport goes; with placeLegend, the listed legends of the template sheets go on the given sheets too.
    /// </summary>
    public static void PlaceViews(ref SheetGeneratorInfo config, SortedDictionary<string, ViewInfo> views, bool placeLegend, bool openSheet)
    {
        var viewManager = new ViewManager();
        var replacedViewports = new List<ElementId>();
        ViewSheet lastSheet = null;
        for (int row = 0; row < config.ViewMap.Count; row++)
        {
            ViewSheet rowSheet = row < config.Sheets.Count ? GetSheet(config.Sheets[row]) : null;
            for (int column = 0; column < config.ViewMap[row].Count && column < config.TemplateViewports.Count; column++)
            {
                ViewInfo viewInfo = config.ViewMap[row][column];
                Element templateViewport = config.TemplateViewports[column];
                if (viewInfo == null || templateViewport == null || !templateViewport.IsValidObject)
                    continue;
                View templateView = ViewManager.GetView1(templateViewport);
                ViewSheet templateSheet = GetSheet1(templateViewport);
                ViewSheet sheet = rowSheet ?? templateSheet;
                View view = GetViewToPlace(viewInfo, sheet, views, viewManager);
                if (view == null)
                    continue;
                ApplyTemplateView(view, templateView, config);
                if (PlaceView(view, sheet, templateViewport, templateView, templateSheet, config))
                {
                    lastSheet = sheet;
                    if (config.DeleteViewport && sheet.Id == templateSheet.Id)
                        replacedViewports.Add(templateViewport.Id);
                }
            }
            if (placeLegend && rowSheet != null)
                PlaceLegends(rowSheet, config, views);
        }
        foreach (ElementId id in replacedViewports.Distinct())
        {
            ActiveDocument.Delete(id);
        }
        if (openSheet && lastSheet != null)
            CommonUiApplication.Application.ActiveUIDocument.ActiveView = lastSheet;
    }

    private static View GetViewToPlace(ViewInfo viewInfo, ViewSheet sheet, SortedDictionary<string, ViewInfo> views, ViewManager viewManager)
    {
        View view = viewInfo.View;
        if (view == null && views.TryGetValue(viewInfo.DisplayName.Replace(ViewInfo.DuplicatePrefix, string.Empty), out ViewInfo listed))
            view = listed.View;
        if (view == null || !view.IsValidObject)
            return null;
        bool placedElsewhere = !(view is ViewSchedule) && !Viewport.CanAddViewToSheet(sheet.Document, sheet.Id, view.Id);
        if (viewInfo.Action == ViewInfo.ViewInfoAction.Duplicate || (placedElsewhere && view.ViewType != ViewType.Legend))
        {
            View copy = viewManager.DuplicateView(view);
            if (viewInfo.Action != ViewInfo.ViewInfoAction.Duplicate)
                Report("msg013", view.Name, copy.Name);
            return copy;
        }
        return view;
    }

    /// <summary>
    /// Gives the view the scale, crop, visual style, detail level and view template of the template view, as the options ask.
    /// </summary>
    private static void ApplyTemplateView(View view, View templateView, SheetGeneratorInfo config)
    {
        if (templateView == null)
            return;
        bool sameType = view.ViewType == templateView.ViewType;
        try
        {
            if (config.Scale && !(view is ViewSchedule) && !(view is View3D view3D && view3D.IsPerspective))
                view.Scale = templateView.Scale;
            if (config.Crop && sameType)
            {
                if (view.ViewType != ViewType.Section && view.ViewType != ViewType.ThreeD)
                {
                    BoundingBoxXYZ crop = templateView.CropBox;
                    if (config.KeepCrop && view.Scale != templateView.Scale)
                    {
                        double factor = (double)view.Scale / templateView.Scale;
                        crop.Min = crop.Min * factor;
                        crop.Max = crop.Max * factor;
                    }
                    view.CropBox = crop;
                }
                view.CropBoxActive = templateView.CropBoxActive;
                view.CropBoxVisible = templateView.CropBoxVisible;
            }
            if (config.VisualStyle && sameType && ParameterUtilsAc.GetParameterValue(templateView, BuiltInParameter.MODEL_GRAPHICS_STYLE) is object visualStyle)
                ParameterUtilsAc.SetParameterValue(view, BuiltInParameter.MODEL_GRAPHICS_STYLE, visualStyle);
            if (config.DetailLevel && sameType)
                view.DetailLevel = templateView.DetailLevel;
            if (config.ViewTemplate && sameType)
                view.ViewTemplateId = templateView.ViewTemplateId;
        }
        catch (Exception exception)
        {
            Report("messageViewSettingsNotApplied", view.Name, exception.Message);
        }
    }

    /// <summary>
    /// Puts the view on the sheet at the template viewport's centre, in its type; origin to origin, it is then moved
    /// so that its model origin stands where the template view's does.
    /// </summary>
    private static bool PlaceView(View view, ViewSheet sheet, Element templateViewport, View templateView, ViewSheet templateSheet, SheetGeneratorInfo config)
    {
        try
        {
            if (view is ViewSchedule && templateViewport is ScheduleSheetInstance instance)
            {
                ScheduleSheetInstance.Create(sheet.Document, sheet.Id, view.Id, instance.Point);
                return true;
            }
            ViewUtils.AddView(sheet, view, ViewManager.GetCenterPoint(templateViewport.get_BoundingBox(templateSheet)));
            Element viewport = ViewManager.GetViewport(view, sheet);
            if (templateViewport is Viewport && templateViewport.GetTypeId() != ElementId.InvalidElementId)
                viewport.ChangeTypeId(templateViewport.GetTypeId());
            if (config.OriginToOrigin && templateView != null && UtilitiesSS.IsOriginRecalculationNeeded(view, templateView, false))
            {
                UV location = UtilitiesSS.CalculateLocation(templateViewport, templateView, view, templateSheet, sheet);
                if (location != null)
                    UtilitiesSS.MoveVieport(location, sheet, viewport);
            }
            return true;
        }
        catch (Exception exception)
        {
            Report("messageViewCanNotBePlaced", view.Name, new SheetInfo { Sheet = sheet }.ToString(), exception.Message);
            return false;
        }
    }

    /// <summary>
    /// The listed legends of the template viewports' sheets, placed on the sheet where they stand on their own.
    /// </summary>
    private static void PlaceLegends(ViewSheet sheet, SheetGeneratorInfo config, SortedDictionary<string, ViewInfo> views)
    {
        foreach (ViewSheet templateSheet in config.TemplateViewports.Where(v => v != null && v.IsValidObject).Select(GetSheet1).Where(s => s != null && s.Id != sheet.Id).GroupBy(s => s.Id).Select(g => g.First()))
        {
            foreach (Viewport legendViewport in GetViewports(templateSheet).Where(v => ViewManager.GetView(v, views, true) is View legend && legend.ViewType == ViewType.Legend))
            {
                if (Viewport.CanAddViewToSheet(sheet.Document, sheet.Id, legendViewport.ViewId))
                    Viewport.Create(sheet.Document, sheet.Id, legendViewport.ViewId, legendViewport.GetBoxCenter()).ChangeTypeId(legendViewport.GetTypeId());
            }
        }
    }

    /// <summary>
    /// Centres the viewport of the view on the sheet at the point.
    /// </summary>
    public static void CorrectPosition(UV center, View view, ViewSheet sheet)
    {
        if (ViewManager.GetViewport(view, sheet) is Viewport viewport)
            viewport.SetBoxCenter(new XYZ(center.U, center.V, 0));
    }

    /// <summary>
    /// New sheets like the selected one: the user picks the views, maps them to its viewports (one row a new sheet)
    /// and each new sheet gets its views where the template's viewports stand.
    /// </summary>
    public static DialogResult CreateNewSheets(ElementBrowserSS elementBrowser)
    {
        ViewSheet templateSheet = elementBrowser.GetSelectedElementInfoCSList().Select(e => e.Element).OfType<ViewSheet>().FirstOrDefault();
        if (templateSheet == null)
            return DialogResult.Cancel;
        var config = new SheetGeneratorInfo();
        if (UtilitiesSS.GetRuleParameters(ref config, out _, null) != DialogResult.OK)
            return DialogResult.Cancel;
        List<Element> templateViewports = GetViewports(templateSheet).Where(v => ViewManager.GetView1(v).ViewType != ViewType.Legend).Cast<Element>().ToList();
        if (templateViewports.Count == 0)
        {
            Report("messageSheetDoesNotContainAnyView", templateSheet.Name);
            return DialogResult.Cancel;
        }
        List<ViewInfo> templateViews = templateViewports.Select(v => ViewManager.GetInfo(ViewManager.GetView1(v))).ToList();
        if (UtilitiesSS.SelectViews(ref config, -1, templateViewports.Select(v => new ElementInfoCS(v)).ToList(), true) != DialogResult.OK)
            return DialogResult.Cancel;
        var formViewMapping = new FormViewMapping(templateViews, config);
        if (formViewMapping.ShowDialog() != DialogResult.OK)
            return DialogResult.Cancel;
        config.TemplateViewports = templateViewports;
        config.ViewMap = formViewMapping.ViewMap.Where(row => row.Any(v => v != null)).ToList();
        config.Sheets = config.ViewMap
            .Select(row => new SheetInfo { Sheet = CreateSheet(templateSheet, row.FirstOrDefault(v => v != null && v.isMainView)?.Name ?? templateSheet.Name) })
            .ToList();
        PlaceViews(ref config, new ViewManager().GetViews(true), true, true);
        return DialogResult.OK;
    }

    /// <summary>
    /// Duplicate sheet (BuildingViews): a new sheet like the selected one, with copies of its views where they
    /// stand, its schedules and its legends.
    /// </summary>
    public static DialogResult CreateSheets(SheetsCreationMode mode, ElementBrowserSS elementBrowser)
    {
        ViewSheet templateSheet = elementBrowser.GetSelectedElementInfoCSList().Select(e => e.Element).OfType<ViewSheet>().FirstOrDefault();
        if (mode != SheetsCreationMode.BuildingViews || templateSheet == null)
            return DialogResult.Cancel;
        var config = new SheetGeneratorInfo();
        config.TemplateViewports = GetViewports(templateSheet).Where(v => ViewManager.GetView1(v).ViewType != ViewType.Legend).Cast<Element>()
            .Concat(CollectorUtils.GetElementsOfClass(templateSheet.Document, typeof(ScheduleSheetInstance)).Where(i => i.OwnerViewId == templateSheet.Id))
            .ToList();
        var row = new List<ViewInfo>();
        foreach (Element templateViewport in config.TemplateViewports)
        {
            ViewInfo viewInfo = ViewManager.GetInfo(ViewManager.GetView1(templateViewport));
            if (!(viewInfo.View is ViewSchedule))
                viewInfo.Action = ViewInfo.ViewInfoAction.Duplicate;
            row.Add(viewInfo);
        }
        config.ViewMap = new List<List<ViewInfo>> { row };
        config.Sheets = new List<SheetInfo> { new SheetInfo { Sheet = CreateSheet(templateSheet, templateSheet.Name) } };
        PlaceViews(ref config, new ViewManager().GetViews(true), true, true);
        return DialogResult.OK;
    }

    private static IEnumerable<Viewport> GetViewports(ViewSheet sheet)
    {
        return sheet.GetAllViewports().Select(id => sheet.Document.GetElement(id)).OfType<Viewport>();
    }

    /// <summary>
    /// A sheet with the template sheet's title block, the next free number after the template's, and the name.
    /// </summary>
    private static ViewSheet CreateSheet(ViewSheet templateSheet, string name)
    {
        Element titleBlock = new FilteredElementCollector(templateSheet.Document).OfCategory(BuiltInCategory.OST_TitleBlocks)
            .FirstOrDefault(e => e.OwnerViewId == templateSheet.Id && !(e is ElementType));
        ViewSheet sheet = ViewSheet.Create(templateSheet.Document, titleBlock?.GetTypeId() ?? ElementId.InvalidElementId);
        sheet.SheetNumber = GetNextSheetNumber(templateSheet.SheetNumber);
        sheet.Name = name;
        return sheet;
    }

    /// <summary>
    /// The number at the end of a sheet number: "A101" gives Index 1, Number "101".
    /// </summary>
    private static StringEndNumber GetStringEndNumber(string sheetNumber)
    {
        int index = sheetNumber.Length;
        while (index > 0 && char.IsDigit(sheetNumber[index - 1]))
        {
            index--;
        }
        string number = sheetNumber.Substring(index);
        return new StringEndNumber { Index = index, Number = number, OriginalNumberLength = number.Length };
    }

    /// <summary>
    /// The sheet number after the given one that no sheet has: its end number counted up, padded to its length.
    /// </summary>
    private static string GetNextSheetNumber(string sheetNumber)
    {
        StringEndNumber endNumber = GetStringEndNumber(sheetNumber);
        string prefix = sheetNumber.Substring(0, endNumber.Index);
        int number = endNumber.Number.Length > 0 ? int.Parse(endNumber.Number) : 0;
        var used = new HashSet<string>(GetSheets().Values.Select(s => s.Sheet.SheetNumber));
        string result;
        do
        {
            number++;
            result = prefix + endNumber.GetStringToPad(number) + number;
        }
        while (used.Contains(result));
        return result;
    }

    private static void Report(string messageCode, params string[] args)
    {
        string text = Localization.GetString(messageCode, args);
        if (Logging)
            LoggerByDataTable.WriteLine(text);
        if (!Silent)
            MessageBox.Show(text, Core.Core.FormProgressTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning);
    }
}
