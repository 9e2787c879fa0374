/*
 * Code-behind for a WPF window whose constructor runs a preload step before building its XAML
 * content.
 */
using System.Windows;
using System.Windows.Controls;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Library.View;

/// <summary>
/// Interaction logic for MultiSelectWindow.xaml
/// </summary>
public partial class MultiSelectWindow : Window
{
    public MultiSelectWindow()
    {
        // This call comes before InitializeComponent, so whatever it loads is in place when the
        // XAML is parsed.
        GalvoLio.Wpf.Preload.Preloader.Load();
        InitializeComponent();
    }
}
