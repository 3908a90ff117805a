using System;
using System.Threading;
using System.Windows;
using System.Windows.Input;
using System.Windows.Threading;

namespace UserInterface.Windows
{
    /// <summary>
    /// Base for windows that can mark themselves busy: dimmed, with a wait cursor over the whole
    /// application, until IsBusy is set back to false.
    /// </summary>
    public abstract class WindowBase : Window
    {
        private bool _isBusy;

        public bool IsClosed { get; private set; }

        public bool IsBusy
        {
            get { return _isBusy; }
            set
            {
                if (value == _isBusy)
                    return;

                _isBusy = value;

                if (_isBusy)
                {
                    Opacity = 0.8d;
                    Cursor = Cursors.Wait;
                    Mouse.OverrideCursor = Cursor;

                    // Lets the dim and cursor show when the caller goes on to block the UI thread.
                    Application.Current?.Dispatcher.Invoke(DispatcherPriority.Background, new ThreadStart(delegate { }));
                }
                else
                {
                    Opacity = 1d;
                    Cursor = null;
                    Mouse.OverrideCursor = null;
                }
            }
        }

        protected override void OnClosed(EventArgs eventArgs)
        {
            IsClosed = true;
            base.OnClosed(eventArgs);
        }
    }
}
