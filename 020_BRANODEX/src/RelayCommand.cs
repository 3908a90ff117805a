using System;
using System.Windows.Input;

namespace BRANODEX
{
  /// <summary>
  /// Command that relays Execute and CanExecute to delegates; without canExecute it can always execute.
  /// </summary>
  public class RelayCommand : ICommand
  {
    private readonly Action<object> _execute;
    private readonly Predicate<object> _canExecute;

    public RelayCommand(Action<object> execute, Predicate<object> canExecute = null)
    {
      _execute = execute ?? throw new ArgumentNullException(nameof(execute));
      _canExecute = canExecute;
    }

    /// <summary>
    /// Re-queried by WPF whenever the CommandManager suggests it.
    /// </summary>
    public event EventHandler CanExecuteChanged
    {
      add { CommandManager.RequerySuggested += value; }
      remove { CommandManager.RequerySuggested -= value; }
    }

    /// <summary>
    /// What the view tells about the command, such as why its module can't start.
    /// </summary>
    public string Information { get; set; }

    public bool HasWarning { get; set; }

    public bool CanExecute(object parameter)
    {
      return _canExecute == null || _canExecute(parameter);
    }

    public void Execute(object parameter)
    {
      _execute(parameter);
    }
  }
}
