using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;
using GalvoLio.WorkshopDrawings.Features.TextNoteFormula;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.DimensionMarks
{
    /// <summary>
    /// The parts a dimension's note is made of, in order: the count, the dimension's name, the suffix.
    /// </summary>
    public class DimensionMarksVm
    {
        /// <summary>
        /// Kept as the array below: XmlSerializer would add the kept items to these defaults.
        /// </summary>
        [XmlIgnore]
        public List<DimensionMarkMajorItem> SelectedItems { get; set; } = new List<DimensionMarkMajorItem>
        {
            new DimensionMarkMajorItem { Parameter = DimensionMarkMajorItemType.Quantity, Suffix = "x " },
            new DimensionMarkMajorItem { Parameter = DimensionMarkMajorItemType.DimensionType },
            new DimensionMarkMajorItem { Parameter = DimensionMarkMajorItemType.Suffix, Prefix = " " }
        };

        [XmlArray(nameof(SelectedItems))]
        public DimensionMarkMajorItem[] SelectedItemsKept { get => SelectedItems.ToArray(); set => SelectedItems = value?.ToList() ?? new List<DimensionMarkMajorItem>(); }
    }

    public class DimensionMarkMajorItem
    {
        public DimensionMarkMajorItemType Parameter { get; set; }
        public string Prefix { get; set; } = "";
        public string Suffix { get; set; } = "";
    }
}
