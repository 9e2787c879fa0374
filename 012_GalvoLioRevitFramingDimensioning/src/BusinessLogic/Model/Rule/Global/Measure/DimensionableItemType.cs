namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure
{
    /// <summary>
    /// The kinds of item of a framing element that dimensions measure, in the order of their priority lists.
    /// </summary>
    public enum DimensionableItemType
    {
        All,
        Studs,
        Plates,
        Header,
        Sill,
        Blocking,
        Braces,
        Opening,
        FloorOpening,
        HorizontalElements,
        VerticalElements,
        Left,
        Right,
        HorisontalElement,
        OtherHorisontalElement,
        OtherOpenings,
        HorizontalHoleyElement,
        Intersections,
        StandartCut,
        NonStandartCut,
        Reinforcement_Backing,
        WorkingStep,
        PositionCode
    }
}
