/*
 * Passes on property changes of the items in an ObservableCollection: every insert, replace,
 * remove and clear hooks or unhooks the item's PropertyChanged, and each hooked change is raised
 * again through ItemPropertyChanged with the item as sender.
 */
using System.Collections.ObjectModel;
using System.ComponentModel;

namespace GalvoLio.Wpf.Extensions.ObservableCollections;

/// <summary>
/// An observable collection that also tells when a property of one of its items changes.
/// </summary>
public class ObservableCollectionEx<T> : ObservableCollection<T>
{
    public event PropertyChangedEventHandler ItemPropertyChanged;

    protected override void InsertItem(int index, T item)
    {
        base.InsertItem(index, item);
        Attach(item);
    }

    protected override void SetItem(int index, T item)
    {
        Detach(this[index]);
        base.SetItem(index, item);
        Attach(item);
    }

    protected override void RemoveItem(int index)
    {
        Detach(this[index]);
        base.RemoveItem(index);
    }

    protected override void ClearItems()
    {
        // Items are unhooked before base.ClearItems, while they can still be reached through the
        // collection.
        foreach (var item in this)
            Detach(item);
        base.ClearItems();
    }

    private void Attach(T item)
    {
        // A null item, or one without INotifyPropertyChanged, is not hooked, so its changes are
        // never passed on; an item added twice is hooked twice and reports each change twice.
        if (item is INotifyPropertyChanged notifying)
            notifying.PropertyChanged += OnItemPropertyChanged;
    }

    private void Detach(T item)
    {
        if (item is INotifyPropertyChanged notifying)
            notifying.PropertyChanged -= OnItemPropertyChanged;
    }

    private void OnItemPropertyChanged(object sender, PropertyChangedEventArgs e)
    {
        ItemPropertyChanged?.Invoke(sender, e);
    }
}
