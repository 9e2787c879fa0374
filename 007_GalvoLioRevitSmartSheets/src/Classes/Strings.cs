namespace GalvoLio.Revit.SmartSheets.Classes;

/// <summary>
/// The keys of the texts that the forms name through nameof; the texts are in Localization.resx.
/// </summary>
internal static class Strings
{
    public static string lbEmptyPlus;
    public static string lbSheetName;
    public static string lbTemplatePlus;
    public static string lbNewDrawing;
    public static string msg25;
}
