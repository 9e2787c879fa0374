/*
 * Pairs a Revit dimension with an independent tag so both annotations can be passed or returned
 * together as one object.
 */
using Autodesk.Revit.DB;


namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Measure.ElementMeasurers
{
    public class DimensionAndTag
    {
        public Autodesk.Revit.DB.Dimension Dimension { get; set; }
        public Autodesk.Revit.DB.IndependentTag Tag { get; set; }

        /// <summary>
        /// Stores both references as given, with no null check.
        /// </summary>
        public DimensionAndTag(Autodesk.Revit.DB.Dimension dimension, Autodesk.Revit.DB.IndependentTag tag)
        {
            Dimension = dimension;
            this.Tag = tag;
        }
    }
}
