/*
 * Empty Windows Forms window that only runs its designer setup.
 */
namespace GalvoLio.Revit.SmartDimensions.Forms;

public partial class Form1 : Form
{
    public Form1()
    {
        InitializeComponent();
    }
}
