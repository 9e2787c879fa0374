// Stand-in for gong-wpf-dragdrop: an items control marked as drag source and drop target lets its
// items be dragged to another place in its own list.
using System.Collections;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace GongSolutions.Wpf.DragDrop
{
    public static class DragDrop
    {
        private const string ItemFormat = "GongSolutions.Wpf.DragDrop.Item";

        public static readonly DependencyProperty IsDragSourceProperty = DependencyProperty.RegisterAttached(
            "IsDragSource", typeof(bool), typeof(DragDrop), new PropertyMetadata(false, OnIsDragSourceChanged));

        public static readonly DependencyProperty IsDropTargetProperty = DependencyProperty.RegisterAttached(
            "IsDropTarget", typeof(bool), typeof(DragDrop), new PropertyMetadata(false, OnIsDropTargetChanged));

        public static void SetIsDragSource(UIElement element, bool value)
        {
            element.SetValue(IsDragSourceProperty, value);
        }

        public static void SetIsDropTarget(UIElement element, bool value)
        {
            element.SetValue(IsDropTargetProperty, value);
        }

        private static void OnIsDragSourceChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var element = (UIElement)d;
            element.PreviewMouseMove -= OnPreviewMouseMove;
            if ((bool)e.NewValue)
                element.PreviewMouseMove += OnPreviewMouseMove;
        }

        private static void OnIsDropTargetChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var element = (UIElement)d;
            element.AllowDrop = (bool)e.NewValue;
            element.Drop -= OnDrop;
            if ((bool)e.NewValue)
                element.Drop += OnDrop;
        }

        /// <summary>
        /// Drags at the first move with the left button down; gong-wpf-dragdrop waits until the
        /// mouse passes the system's minimum drag distance.
        /// </summary>
        private static void OnPreviewMouseMove(object sender, MouseEventArgs e)
        {
            if (e.LeftButton != MouseButtonState.Pressed || !(sender is ItemsControl itemsControl))
                return;
            var item = ItemAt(itemsControl, e.OriginalSource);
            if (item != null)
                System.Windows.DragDrop.DoDragDrop(itemsControl, new DataObject(ItemFormat, item), DragDropEffects.Move);
        }

        /// <summary>
        /// Only reorders the same list; gong-wpf-dragdrop's default drop handler also takes items
        /// from other lists.
        /// </summary>
        private static void OnDrop(object sender, DragEventArgs e)
        {
            if (!(sender is ItemsControl itemsControl) || !e.Data.GetDataPresent(ItemFormat))
                return;
            var item = e.Data.GetData(ItemFormat);
            var items = itemsControl.ItemsSource as IList ?? itemsControl.Items;
            var from = items.IndexOf(item);
            var target = ItemAt(itemsControl, e.OriginalSource);
            var to = target == null ? items.Count - 1 : items.IndexOf(target);
            if (from < 0 || to < 0 || from == to)
                return;
            items.RemoveAt(from);
            items.Insert(to, item);
        }

        private static object ItemAt(ItemsControl itemsControl, object source)
        {
            var container = source is DependencyObject element ? ItemsControl.ContainerFromElement(itemsControl, element) : null;
            return container == null ? null : itemsControl.ItemContainerGenerator.ItemFromContainer(container);
        }
    }
}
