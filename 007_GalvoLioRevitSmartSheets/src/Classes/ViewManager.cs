using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.ElementUtils;
using GalvoLio.Revit.Extentions.Utilities;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.SmartSheets.Classes;

/// <summary>
/// The views of the active document, as the mapping lists show them, and where they are placed.
/// </summary>
public class ViewManager
{
    private readonly Document _document = CommonUiApplication.Application.ActiveUIDocument.Document;

    /// <summary>
    /// The views that can go on a sheet (schedules when asked for), by display name; no sheets and no view templates.
    /// </summary>
    public SortedDictionary<string, ViewInfo> GetViews(bool addSchedules)
    {
        return Collect(addSchedules, false);
    }

    /// <summary>
    /// As GetViews, with the view templates.
    /// </summary>
    public SortedDictionary<string, ViewInfo> GetViewsAll(bool addSchedules)
    {
        return Collect(addSchedules, true);
    }

    private SortedDictionary<string, ViewInfo> Collect(bool addSchedules, bool addTemplates)
    {
        var result = new SortedDictionary<string, ViewInfo>();
        foreach (View view in CollectorUtils.GetElementsOfClass(_document, typeof(View)).Cast<View>())
        {
            if (view is ViewSheet || (view.IsTemplate && !addTemplates) || (view is ViewSchedule && !addSchedules))
                continue;
            ViewInfo info = GetInfo(view);
            result[info.DisplayName] = info;
        }
        return result;
    }

    /// <summary>
    /// A copy of the view, with its detailing where the view allows it.
    /// </summary>
    public View DuplicateView(View view)
    {
        ViewDuplicateOption option = view.CanViewBeDuplicated(ViewDuplicateOption.WithDetailing) ? ViewDuplicateOption.WithDetailing : ViewDuplicateOption.Duplicate;
        return _document.GetElement(view.Duplicate(option)) as View;
    }

    /// <summary>
    /// The name, or the name with the first number that makes it unique among the views of the type.
    /// </summary>
    public string GetNewViewName1(string name, ViewType viewType)
    {
        var names = new HashSet<string>(CollectorUtils.GetElementsOfClass(_document, typeof(View)).Cast<View>().Where(v => v.ViewType == viewType).Select(v => v.Name));
        string result = name;
        for (int i = 1; names.Contains(result); i++)
        {
            result = name + " " + i;
        }
        return result;
    }

    /// <summary>
    /// The view of a viewport or schedule instance; with onlyListed, only a view the list holds.
    /// </summary>
    public static View GetView(Element viewportOrScheduleInstance, SortedDictionary<string, ViewInfo> views, bool onlyListed)
    {
        View view = GetView1(viewportOrScheduleInstance);
        if (view != null && onlyListed && !views.Values.Any(v => v.Id == view.Id.Value))
            return null;
        return view;
    }

    public static View GetView1(Element viewportOrScheduleInstance)
    {
        switch (viewportOrScheduleInstance)
        {
            case Viewport viewport:
                return viewport.Document.GetElement(viewport.ViewId) as View;
            case ScheduleSheetInstance instance:
                return instance.Document.GetElement(instance.ScheduleId) as View;
            default:
                return null;
        }
    }

    public static ViewInfo GetInfo(View view)
    {
        if (view == null)
            return null;
        return new ViewInfo
        {
            Name = view.Name,
            Type = ParameterUtilsAc.GetParameterValue(view, BuiltInParameter.VIEW_TYPE_SCHEDULES)?.ToString() ?? view.ViewType.ToString(),
            ViewType = view.ViewType,
            Id = view.Id.Value,
            View = view,
            AssemblyInstance = view.Document.GetElement(view.AssociatedAssemblyInstanceId)
        };
    }

    /// <summary>
    /// True when the view is on one of the sheets (a schedule: when one of the schedule instances shows it).
    /// </summary>
    public static bool IsPlaced(SortedDictionary<string, SheetInfo> sheets, View view, IList<Element> scheduleInstances)
    {
        if (view is ViewSchedule)
            return scheduleInstances.OfType<ScheduleSheetInstance>().Any(i => i.ScheduleId == view.Id);
        return sheets.Values.Any(s => s.Sheet.GetAllPlacedViews().Contains(view.Id));
    }

    public static bool IsPlaced(View view)
    {
        return IsPlaced(SheetManager.GetSheets(), view, CollectorUtils.GetElementsOfClass(view.Document, typeof(ScheduleSheetInstance)));
    }

    public static UV GetCenterPoint(BoundingBoxXYZ box)
    {
        return new UV((box.Min.X + box.Max.X) / 2, (box.Min.Y + box.Max.Y) / 2);
    }

    /// <summary>
    /// The viewport (or schedule instance) that shows the view on the sheet; null when the sheet doesn't show it.
    /// </summary>
    public static Element GetViewport(View view, ViewSheet sheet)
    {
        return CollectorUtils.GetElementsOfClass(sheet.Document, typeof(Viewport)).Cast<Viewport>().FirstOrDefault(v => v.SheetId == sheet.Id && v.ViewId == view.Id)
            ?? (Element)CollectorUtils.GetElementsOfClass(sheet.Document, typeof(ScheduleSheetInstance)).Cast<ScheduleSheetInstance>().FirstOrDefault(i => i.OwnerViewId == sheet.Id && i.ScheduleId == view.Id);
    }
}
