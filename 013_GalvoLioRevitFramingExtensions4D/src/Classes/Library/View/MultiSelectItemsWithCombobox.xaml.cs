/*
 * Code-behind for a WPF user control whose layout and bindings are defined in its XAML.
 */
using System.Windows;
using System.Windows.Controls;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Library.View;

/// <summary>
/// Interaction logic for MultiSelectItemsWithCombobox.xaml
/// </summary>
public partial class MultiSelectItemsWithCombobox : UserControl
{
    public MultiSelectItemsWithCombobox()
    {
        // Builds the control's visual tree from the XAML markup.
        InitializeComponent();
    }
}
