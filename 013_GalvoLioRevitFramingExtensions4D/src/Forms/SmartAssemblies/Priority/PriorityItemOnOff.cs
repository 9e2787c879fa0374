using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using Autodesk.Revit.DB;
using GalvoLio.Revit.FramingDimensioning.BusinessLogic.Model.Rule.Global.Measure;

namespace GalvoLio.Revit.FramingExtensions4D.Forms.SmartAssemblies.Priority
{
    /// <summary>
    /// An item of a priority list: its place, whether it is on, and whether it is the one selected in the list.
    /// </summary>
    public class PriorityItemOnOff<T> : INotifyPropertyChanged
    {
        private bool _isOn;
        private bool _isSelected;

        public PriorityItemOnOff()
        {
        }

        public PriorityItemOnOff(int priority, T item, bool isOn)
        {
            Priority = priority;
            Item = item;
            _isOn = isOn;
        }

        public int Priority { get; set; }
        public T Item { get; set; }

        /// <summary>
        /// The item's dimensions get notes; the note counts the elements (Quantity) and names the dimension.
        /// </summary>
        public bool CreateNote { get; set; } = true;
        public bool Quantity { get; set; } = true;
        public string DimensionName { get; set; } = "";

        /// <summary>
        /// An opening or hole is dimensioned from one side of its host only.
        /// </summary>
        public bool CreateDimensionWithSingleHostSideReference { get; set; }

        public PrioritySuffix Suffix { get; set; } = new PrioritySuffix();

        public bool IsOn
        {
            get { return _isOn; }
            set { _isOn = value; PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(IsOn))); }
        }

        public bool IsSelected
        {
            get { return _isSelected; }
            set { _isSelected = value; PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(IsSelected))); }
        }

        public event PropertyChangedEventHandler PropertyChanged;
    }

    /// <summary>
    /// What a note adds after the count: the value of a parameter of the elements (-888: an opening's width x height).
    /// </summary>
    public class PrioritySuffix
    {
        public int CustomBuiltinParameter { get; set; } = (int)BuiltInParameter.INVALID;
        public string ParameterName { get; set; } = "";

        /// <summary>
        /// The parameter's values of the elements (of the category, unless it is -1), the distinct ones joined by "/".
        /// </summary>
        public string GetValueFromElements(List<Element> elements, long categoryId, int groupId)
        {
            var values = elements.Where(x => x != null && (categoryId == -1 || x.Category?.Id.Value == categoryId))
                .Select(x => (CustomBuiltinParameter != (int)BuiltInParameter.INVALID ? x.get_Parameter((BuiltInParameter)CustomBuiltinParameter) : x.LookupParameter(ParameterName)))
                .Where(x => x != null && x.HasValue)
                .Select(x => x.StorageType == StorageType.String ? x.AsString() : x.StorageType == StorageType.Double ? x.AsDouble().ToString("0.###", CultureInfo.InvariantCulture) : x.AsInteger().ToString(CultureInfo.InvariantCulture))
                .Distinct().ToList();
            return string.Join("/", values);
        }
    }

    public static class DimensionableItemTypeUtils
    {
        public static bool IsOpeningOrClosedLoopHole(DimensionableItemType itemType)
        {
            return itemType == DimensionableItemType.Opening || itemType == DimensionableItemType.FloorOpening || itemType == DimensionableItemType.OtherOpenings
                || itemType == DimensionableItemType.HorizontalHoleyElement;
        }
    }

    /// <summary>
    /// Lets through the elements inside a view's crop box (a section's part of the model).
    /// </summary>
    public class ViewBoxFilter
    {
        private readonly View _view;

        public ViewBoxFilter(View view)
        {
            _view = view;
        }

        public bool Allow(Element element)
        {
            var box = element.get_BoundingBox(null);
            if (box == null)
                return true;
            var crop = _view.CropBox;
            var inverse = crop.Transform.Inverse;
            var corners = new[] { box.Min, box.Max, new XYZ(box.Min.X, box.Max.Y, box.Min.Z), new XYZ(box.Max.X, box.Min.Y, box.Max.Z) }.Select(inverse.OfPoint).ToList();
            return corners.Max(p => p.X) >= crop.Min.X && corners.Min(p => p.X) <= crop.Max.X && corners.Max(p => p.Y) >= crop.Min.Y && corners.Min(p => p.Y) <= crop.Max.Y;
        }
    }
}
