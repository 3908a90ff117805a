using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace BRANODEX
{
  /// <summary>
  /// Base class of the view models and models that notify a change of their properties.
  /// </summary>
  public abstract class ObservableObject : INotifyPropertyChanged, INotifyPropertyChanging
  {
    public event PropertyChangedEventHandler PropertyChanged;
    public event PropertyChangingEventHandler PropertyChanging;

    protected virtual void OnPropertyChanged([CallerMemberName] string propertyName = null)
    {
      PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
    }

    /// <summary>
    /// Stores the value and raises PropertyChanged; returns false, and raises nothing, when the value did not change.
    /// </summary>
    protected bool SetProperty<T>(ref T field, T value, [CallerMemberName] string propertyName = null)
    {
      if (EqualityComparer<T>.Default.Equals(field, value))
      {
        return false;
      }

      PropertyChanging?.Invoke(this, new PropertyChangingEventArgs(propertyName));
      field = value;
      OnPropertyChanged(propertyName);
      return true;
    }
  }
}
