/*
 * Common base for these view models: it adds IsEnabled (initially true), IsReadOnly and an
 * IsUpdating flag to ObservableObject's change notification, plus a PropertyChanging event.
 */
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace BRANODEX.CompositeControls.ViewModels
{
    public abstract class ViewModel : ObservableObject, IViewModel
    {
        private bool _enabled = true;
        private bool _readOnly;

        public virtual bool IsEnabled
        {
            get { return _enabled; }
            set { SetProperty(ref _enabled, value, nameof(IsEnabled)); }
        }

        public virtual bool IsReadOnly
        {
            get { return _readOnly; }
            set { SetProperty(ref _readOnly, value, nameof(IsReadOnly)); }
        }

        /// <summary>
        /// Only subclasses can set this flag. LoginViewModel sets it around its own notifications
        /// so that its handler can ignore them.
        /// </summary>
        public bool IsUpdating { get; protected set; }

        public event PropertyChangingEventHandler PropertyChanging;

        /// <summary>
        /// Raised by subclasses before they change a property.
        /// </summary>
        protected virtual void OnPropertyChanging([CallerMemberName] string propertyName = null)
        {
            // CallerMemberName fills in the calling member's name when the argument is omitted.
            PropertyChanging?.Invoke(this, new PropertyChangingEventArgs(propertyName));
        }
    }
}
