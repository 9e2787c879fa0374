using Autodesk.Revit.DB;
using View = Autodesk.Revit.DB.View;

namespace GalvoLio.Revit.SmartSheets.Classes;

/// <summary>
/// A view as the mapping lists show it, "type (scale) : name"; a duplicate's name begins with the duplicate prefix.
/// </summary>
public class ViewInfo
{
    public enum ViewInfoAction
    {
        Add,
        Duplicate
    }

    public const string DuplicatePrefix = "(+) ";

    public string Name { get; set; } = "";

    /// <summary>
    /// The view type's name; empty for the item that stands for no view.
    /// </summary>
    public string Type { get; set; } = "";

    public ViewType ViewType { get; set; }
    public ViewInfoAction Action { get; set; } = ViewInfoAction.Add;
    public bool isMainView;
    public long Id { get; set; }
    public View View { get; set; }
    public Element AssemblyInstance { get; set; }

    public string DisplayName =>
        (Action == ViewInfoAction.Duplicate ? DuplicatePrefix : "") + Type + " (" + (View != null && View.Scale > 1 ? "1:" + View.Scale : "") + ") : " + Name;

    public ViewInfo Clone()
    {
        return (ViewInfo)MemberwiseClone();
    }

    public override string ToString()
    {
        return DisplayName;
    }
}
