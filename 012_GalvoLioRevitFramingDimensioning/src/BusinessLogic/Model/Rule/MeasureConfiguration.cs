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
    }
}
