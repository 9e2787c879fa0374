using System;
using System.Windows.Input;

namespace GalvoLio.Wpf.Extensions.Base;

/// <summary>
/// A command that runs an action; WPF asks it again whether it can run when the command manager suggests a requery.
/// </summary>
public class RelayCommandWithRS : ICommand
{
    private readonly Action<object> _execute;

    public RelayCommandWithRS(Action<object> execute)
    {
        _execute = execute;
    }

    public event EventHandler CanExecuteChanged
    {
        add { CommandManager.RequerySuggested += value; }
        remove { CommandManager.RequerySuggested -= value; }
    }

    public bool CanExecute(object parameter)
    {
        return true;
    }

    public void Execute(object parameter)
    {
        _execute(parameter);
    }
}
