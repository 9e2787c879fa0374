namespace GalvoLio.Revit.SmartDimensions.DimensionLineSettings
{
    /// <summary>
    /// What one dimension line of a wall dimensioning measures.
    /// </summary>
    public class DimensionLineSettings
    {
        public bool walls;
        public bool wallEnds;
        public bool intersectingWalls;
        public bool openings;
        public bool grids;
    }
}
