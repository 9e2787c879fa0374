using System.ComponentModel;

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
}
