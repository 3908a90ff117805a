/*
 * Bindable state for one toolbar button: text, tooltip, command and an icon given as a URI string.
 * Icon is rebuilt on every read rather than cached. The constructor's PropertyChanged handler
 * announces Icon whenever IconUri changes, so bindings fetch the new image.
 */
using System;
using System.ComponentModel;
using System.Windows.Input;
using System.Windows.Media.Imaging;

namespace BRANODEX.CompositeControls.ViewModels
{
    public class ToolBarButtonViewModel : ViewModel
    {
        private string _iconUri;
        private string _text;
        private string _toolTip;
        private ICommand _command;

        public ToolBarButtonViewModel()
        {
            PropertyChanged += ToolBarButton_PropertyChanged;
        }

        public virtual BitmapImage Icon
        {
            get
            {
                if (_iconUri == null)
                {
                    return null;
                }

                // Each read decodes the image again and returns a new frozen instance. A malformed
                // URI string throws here rather than in the setter.
                BitmapImage image = new BitmapImage();
                image.BeginInit();
                image.CacheOption = BitmapCacheOption.OnLoad; // needed for Freeze
                image.UriSource = new Uri(_iconUri);
                image.EndInit();
                image.Freeze();
                return image;
            }
        }

        public virtual string IconUri
        {
            get { return _iconUri; }
            set { SetProperty(ref _iconUri, value, nameof(IconUri)); }
        }

        public virtual string Text
        {
            get { return _text; }
            set { SetProperty(ref _text, value, nameof(Text)); }
        }

        public virtual string ToolTip
        {
            get { return _toolTip; }
            set { SetProperty(ref _toolTip, value, nameof(ToolTip)); }
        }

        public virtual ICommand Command
        {
            get { return _command; }
            set { SetProperty(ref _command, value, nameof(Command)); }
        }

        private void ToolBarButton_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs == null)
            {
                throw new ArgumentNullException("eventArgs");
            }

            // This matches a literal name, so it must agree with nameof(IconUri) in the setter.
            if (eventArgs.PropertyName == "IconUri")
            {
                OnPropertyChanged("Icon");
            }
        }
    }
}
