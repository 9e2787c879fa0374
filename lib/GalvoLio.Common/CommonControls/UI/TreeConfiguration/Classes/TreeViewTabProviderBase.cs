using System.ComponentModel;
using GalvoLio.CommonControls.UI.TreeConfiguration.Classes.Interfaces;

namespace GalvoLio.CommonControls.UI.TreeConfiguration.Classes.Interfaces
{
    /// <summary>
    /// A tab of a node of a configuration tree.
    /// </summary>
    public interface ITreeViewTabProvider
    {
    }
}

namespace GalvoLio.CommonControls.UI.TreeConfiguration.Classes
{
    /// <summary>
    /// A tab with its caption, the tag that picks its content, and its two preview images (the tab's
    /// own and the one beside it); a view bound to it follows their changes.
    /// </summary>
    public class TreeViewTabProviderBase : ITreeViewTabProvider, INotifyPropertyChanged
    {
        private string _displayName;
        private string _tabInnerImage;
        private string _tabOutterImage;

        public string TAG { get; set; }

        public string DisplayName
        {
            get { return _displayName; }
            set { _displayName = value; OnPropertyChanged(nameof(DisplayName)); }
        }

        public string TabInnerImage
        {
            get { return _tabInnerImage; }
            set { _tabInnerImage = value; OnPropertyChanged(nameof(TabInnerImage)); }
        }

        public string TabOutterImage
        {
            get { return _tabOutterImage; }
            set { _tabOutterImage = value; OnPropertyChanged(nameof(TabOutterImage)); }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        protected void OnPropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
