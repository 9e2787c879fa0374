using System.Windows.Controls;

namespace GalvoLio.Wpf.Styles.Controls;

/// <summary>
/// An icon drawn by the control template it is given (the themes' Icon_* templates).
/// </summary>
public class XamlImage : Control
{
}
