using Autodesk.Revit.DB;
using Autodesk.Revit.UI.Selection;
using GalvoLio.Revit.FramingExtensions4D.Forms.SmartDetails.VM.Tabs;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.SmartDetails.SelectionFilters;

/// <summary>
/// Lets through the hosts a smart-details configuration of the given type can be inserted on: the framed walls,
/// floors, ceilings and roofs.
/// </summary>
public class AvailableHostsFilter : ISelectionFilter
{
    private readonly SmartDetailsConfigurationType _configurationType;

    public AvailableHostsFilter(SmartDetailsConfigurationType configurationType)
    {
        _configurationType = configurationType;
    }

    public bool AllowElement(Element elem)
    {
        if (elem.Category == null)
            return false;
        switch ((BuiltInCategory)elem.Category.Id.Value)
        {
            case BuiltInCategory.OST_Walls:
            case BuiltInCategory.OST_Floors:
            case BuiltInCategory.OST_Ceilings:
            case BuiltInCategory.OST_Roofs:
                return _configurationType == SmartDetailsConfigurationType.Tags;
            default:
                return false;
        }
    }

    public bool AllowReference(Reference reference, XYZ position)
    {
        return false;
    }
}
