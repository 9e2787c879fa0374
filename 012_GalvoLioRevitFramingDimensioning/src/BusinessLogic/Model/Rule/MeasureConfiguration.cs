using System;

namespace GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule
{
    /// <summary>
    /// A dimensioning configuration: the rules by which the views that name it are dimensioned.
    /// </summary>
    [Serializable]
    public class MeasureConfiguration
    {
        public Guid ID { get; set; } = Guid.NewGuid();
        public string Name { get; set; } = "";

        /// <summary>
        /// What the views are dimensioned by: the element's overall length and height, the positions and sizes of its
        /// openings, the positions of its cuts.
        /// </summary>
        public bool OverallDimensions { get; set; } = true;
        public bool OpeningDimensions { get; set; } = true;
        public bool CutDimensions { get; set; } = true;

        /// <summary>
        /// The distance on paper between the element and its first dimension, and between dimensions, in feet.
        /// </summary>
        public double Offset { get; set; } = 8 / 304.8;
    }
}
