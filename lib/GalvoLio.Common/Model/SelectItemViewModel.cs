using System.Collections.Generic;

namespace GalvoLio.Common.Model
{
    /// <summary>
    /// A value with the text the user sees for it.
    /// </summary>
    public class DisplayModel<T>
    {
        public T Value { get; set; }

        public string DisplayName { get; set; }
    }

    /// <summary>
    /// The items a user picks one of, and the one picked.
    /// </summary>
    public class SelectItemViewModel<T>
    {
        public SelectItemViewModel(List<DisplayModel<T>> items)
        {
            Items = items;
        }

        public List<DisplayModel<T>> Items { get; }

        public DisplayModel<T> SelectedItem { get; set; }
    }

    public static class DisplayModelExtensions
    {
        public static DisplayModel<T> ToDisplayModel<T>(this T value, string displayName)
        {
            return new DisplayModel<T> { Value = value, DisplayName = displayName };
        }
    }
}
