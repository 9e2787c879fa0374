/*
 * A UserControl of a TextBox and a unit label whose Value is a dependency property that binds
 * two-way by default: any change of Value, from a binding or from code, rewrites the text, and the
 * text is parsed back into Value only when the box loses focus.
 */
using System.Globalization;
using System.Windows;
using System.Windows.Controls;

namespace GalvoLio.Wpf.Controls;

public enum RevitNumericType
{
    Length
}

/// <summary>
/// A number box followed by its unit. The typed value is taken when the box loses focus; a value below
/// MinValue, or text that is no number, gives the last value back.
/// </summary>
public class RevitNumericBox : UserControl
{
    public static readonly DependencyProperty ValueProperty = DependencyProperty.Register(
        nameof(Value), typeof(double), typeof(RevitNumericBox),
        new FrameworkPropertyMetadata(0d, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault, (d, e) => ((RevitNumericBox)d).ShowValue()));

    private readonly TextBox _input = new TextBox();
    private readonly TextBlock _unit = new TextBlock { Margin = new Thickness(4, 0, 0, 0), VerticalAlignment = VerticalAlignment.Center };

    public RevitNumericBox()
    {
        var panel = new StackPanel { Orientation = Orientation.Horizontal };
        panel.Children.Add(_input);
        panel.Children.Add(_unit);
        Content = panel;
        _input.LostFocus += (s, e) => TakeInput();
        ShowValue();
    }

    public double Value
    {
        get => (double)GetValue(ValueProperty);
        set => SetValue(ValueProperty, value);
    }

    public RevitNumericType NumericType { get; set; }

    public string Unit
    {
        get => _unit.Text;
        set => _unit.Text = value;
    }

    public double MinValue { get; set; } = double.MinValue;

    public double InputWidth
    {
        get => _input.Width;
        set => _input.Width = value;
    }

    private void ShowValue()
    {
        _input.Text = Value.ToString(CultureInfo.CurrentCulture);
    }

    private void TakeInput()
    {
        if (double.TryParse(_input.Text, NumberStyles.Float, CultureInfo.CurrentCulture, out var value) && value >= MinValue)
            Value = value;
        // Runs after every lost focus: when the parse fails, when the value is below MinValue, or
        // when it equals Value (so SetValue raises no change callback), this is what restores the
        // text; for example "1.50" typed over a Value of 1.5 is shown again as "1.5".
        ShowValue();
    }
}
