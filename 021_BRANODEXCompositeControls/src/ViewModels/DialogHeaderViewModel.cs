/*
 * Holds the bindable title, icon and bottom-border flag for a dialog header. The icon is stored as
 * a URI string and turned into a frozen BitmapImage on first read. The object's own
 * PropertyChanged handler drops that cached image and announces Icon whenever IconUri changes.
 * Dispose unhooks that handler.
 */
using System;
using System.ComponentModel;
using System.Windows.Media.Imaging;

namespace BRANODEX.CompositeControls.ViewModels
{
    public class DialogHeaderViewModel : ViewModel, IDisposable
    {
        private BitmapImage _icon;
        private string _iconUri;
        private string _title;
        private bool _bottomBorderVisible;
        private bool _disposed;

        public DialogHeaderViewModel()
        {
            Initialize();
        }

        /// <summary>
        /// The handler is subscribed before the defaults are assigned, so setting IconUri here
        /// already runs it. The default pack URI is only loaded when Icon is first read.
        /// </summary>
        private void Initialize()
        {
            PropertyChanged += DialogHeader_PropertyChanged;

            IconUri = @"pack://application:,,,/BRANODEX.Images;component/Module/PmIcon48.png";
            Title = "Title";
            IsBottomBorderVisible = true;
        }

        public virtual BitmapImage Icon
        {
            get
            {
                // The image is built once and reused until IconUri changes, and a null IconUri
                // yields null. A malformed URI string throws here, not in the setter. Freezing
                // makes the bitmap immutable and usable from other threads.
                if (_icon == null && _iconUri != null)
                {
                    Uri uri = new Uri(_iconUri);
                    _icon = new BitmapImage(uri);
                    _icon.Freeze();
                }
                return _icon;
            }
        }

        public virtual string IconUri
        {
            get { return _iconUri; }
            set { SetProperty(ref _iconUri, value, nameof(IconUri)); }
        }

        public virtual string Title
        {
            get { return _title; }
            set { SetProperty(ref _title, value, nameof(Title)); }
        }

        public virtual bool IsBottomBorderVisible
        {
            get { return _bottomBorderVisible; }
            set { SetProperty(ref _bottomBorderVisible, value, nameof(IsBottomBorderVisible)); }
        }

        private void DialogHeader_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // This compares against a literal name, so it must stay in step with the nameof used
            // by the IconUri setter.
            if (eventArgs.PropertyName == "IconUri")
            {
                _icon = null;
                OnPropertyChanged("Icon");
            }
        }

        public void Dispose()
        {
            Dispose(true);
        }

        protected virtual void Dispose(bool disposing)
        {
            // Only the event subscription is released. _disposed turns repeated calls into no-ops.
            if (_disposed)
            {
                return;
            }

            if (disposing)
            {
                PropertyChanged -= DialogHeader_PropertyChanged;
            }

            _disposed = true;
        }
    }
}
