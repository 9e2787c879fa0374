/*
 * Code-behind for a XAML-defined control whose constructor only builds its markup.
 */
using System.Windows;
using System.Windows.Controls;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.Library.View;

/// <summary>
/// Логика взаимодействия для NewAndDeleteButtonControlVertical.xaml
/// </summary>
public partial class NewAndDeleteButtonControlVertical
{
    /// <summary>
    /// No base type is named here; the partial class gets it from the part generated from the XAML.
    /// </summary>
    public NewAndDeleteButtonControlVertical()
    {
        InitializeComponent();
    }
}
