/*
 * Code-behind for the sheathing nesting view; its constructor loads the controls declared in the
 * matching XAML markup whenever an instance is created.
 */
using System;
using System.Windows.Controls;

namespace GalvoLio.Revit.FramingExtensions4D.Classes.CNC.ExportConfig;

/// <summary>
/// Interaction logic for SheathingNestingView.xaml
/// </summary>
public partial class SheathingNestingView
{
    public SheathingNestingView()
    {
        try
        {
            InitializeComponent();
        }
        catch (Exception)
        {   
        }
    }


}
