/*
 * Pairs two TypeSettingsVM objects, one for vertical and one for horizontal elements; both stay
 * null until assigned.
 */
namespace GalvoLio.Revit.FramingExtensions4D.Classes.DataClasses.DefaultConfig.ViewModel
{
    public class VerticalAndHorizontalTypesVM
    {
        public TypeSettingsVM VerticalElementsSettings { get; set; }
        public TypeSettingsVM HorizontalElementsSettings { get; set; }
    }
}
