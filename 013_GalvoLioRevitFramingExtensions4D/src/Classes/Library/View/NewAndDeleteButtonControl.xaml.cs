using System.Windows;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Library.View;

/// <summary>
/// Interaction logic for NewAndDeleteButtonControl.xaml
/// </summary>
public partial class NewAndDeleteButtonControl
{
    public NewAndDeleteButtonControl()
    {
        InitializeComponent();
    }
}
