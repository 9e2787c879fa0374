namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Enumerations
{
    /// <summary>
    /// Where a main element's dimensions start: every one from the intersections, or not all of them.
    /// </summary>
    public enum DimensionPositioningRules
    {
        AllFromIntersections,
        NotAllFromIntersections
    }
}
