using System;
using System.ComponentModel;
using BRANODEX.CompositeControls.ViewModels;

namespace BRANODEX.File
{
    /// <summary>
    /// Base of a list entry: a name, a label to show and a selection that a Selecting handler can refuse.
    /// </summary>
    public abstract class ListItemViewModel : ViewModel, IListItemViewModel
    {
        private bool _isSelected;

        public abstract string Name { get; }

        public abstract string Label { get; }

        public event CancelEventHandler Selecting;

        public event EventHandler Selected;

        public bool IsSelected
        {
            get { return _isSelected; }
            set
            {
                if (_isSelected == value)
                    return;

                var eventArgs = new CancelEventArgs();
                Selecting?.Invoke(this, eventArgs);
                if (eventArgs.Cancel)
                    return;

                SetProperty(ref _isSelected, value);
                Selected?.Invoke(this, EventArgs.Empty);
            }
        }
    }
}
