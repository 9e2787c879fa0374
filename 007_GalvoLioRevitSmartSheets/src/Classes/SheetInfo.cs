using Autodesk.Revit.DB;

namespace GalvoLio.Revit.SmartSheets.Classes;

public class SheetInfo
{
    public ViewSheet Sheet { get; set; }

    public override string ToString()
    {
        return Sheet.SheetNumber + " - " + Sheet.Name;
    }
}

/// <summary>
/// A view's crop region and its crop settings.
/// </summary>
public class CropInfo
{
    public BoundingBoxXYZ CropRegion { get; set; }
    public bool CroppingEnalbed { get; set; }
    public bool CropBoxVisible { get; set; }
}
