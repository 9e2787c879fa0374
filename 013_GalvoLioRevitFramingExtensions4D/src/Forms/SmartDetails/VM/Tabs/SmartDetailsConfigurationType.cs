namespace GalvoLio.Revit.FramingExtensions4D.Forms.SmartDetails.VM.Tabs;

/// <summary>
/// The kind of elements a smart-details configuration inserts.
/// </summary>
public enum SmartDetailsConfigurationType
{
    Tags
}
