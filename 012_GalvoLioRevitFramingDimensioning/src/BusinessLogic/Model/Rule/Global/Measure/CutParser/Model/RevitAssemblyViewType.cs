/*
 * Lists every kind of view the assembly tools can make or keep for an assembly: elevations, plans,
 * sections and their back views, the 3D view, part list, material take-off and the sheet, with
 * None for no kind.
 */
namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure.CutParser.Model
{
    /// <summary>
    /// The kinds of view an assembly gets.
    /// </summary>
    public enum RevitAssemblyViewType
    {
        None,
        Level,
        AssemblyDrawingSheetView,
        ElevationFront,
        ElevationBack,
        ElevationTop,
        ElevationBottom,
        ElevationPlan,
        ElevationPlanFlipped,
        SectionLeft,
        SectionRight,
        SectionA,
        SectionABackView,
        SectionB,
        SectionBBackView,
        View3D,
        PartList,
        MaterialTakeOff
    }
}
