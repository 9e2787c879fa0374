using System.Collections.Generic;
using GalvoLio.WorkshopDrawings.Features.TextNoteFormula;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensionMarks
{
    /// <summary>
    /// The parts a dimension's note is made of, in order: the count, the dimension's name, the suffix.
    /// </summary>
    public class DimensionMarksVm
    {
        public List<DimensionMarkMajorItem> SelectedItems { get; set; } = new List<DimensionMarkMajorItem>
        {
            new DimensionMarkMajorItem { Parameter = DimensionMarkMajorItemType.Quantity, Suffix = "x " },
            new DimensionMarkMajorItem { Parameter = DimensionMarkMajorItemType.DimensionType },
            new DimensionMarkMajorItem { Parameter = DimensionMarkMajorItemType.Suffix, Prefix = " " }
        };
    }

    public class DimensionMarkMajorItem
    {
        public DimensionMarkMajorItemType Parameter { get; set; }
        public string Prefix { get; set; } = "";
        public string Suffix { get; set; } = "";
    }
}
