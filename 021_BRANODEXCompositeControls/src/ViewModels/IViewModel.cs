/*
 * Base view model contract that raises both PropertyChanging and PropertyChanged notifications. It
 * also has settable IsEnabled and IsReadOnly flags and a read-only IsUpdating flag.
 */
using System.ComponentModel;
using System.Windows.Controls;

namespace BRANODEX.CompositeControls.ViewModels
{
    public interface IViewModel : INotifyPropertyChanging, INotifyPropertyChanged
    {
        bool IsEnabled { get; set; }
        bool IsReadOnly { get; set; }
        bool IsUpdating { get; }
    }
}
