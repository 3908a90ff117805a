/*
 * Provides a busy state that dims the window and forces a wait cursor across the application, and
 * records when the window has closed.
 */
using System;
using System.Threading;
using System.Windows;
using System.Windows.Input;
using System.Windows.Threading;

namespace PM_Facturatie.Windows
{
    public abstract class WindowBase : Window
    {
        private bool _isBusy;

        public bool IsClosed { get; private set; }

        public bool IsBusy
        {
            get { return _isBusy; }
            set
            {
                // Setting the same value again returns early, so the refresh below runs only on
                // the change to busy.
                if (value == _isBusy)
                    return;

                _isBusy = value;

                if (_isBusy)
                {
                    Opacity = 0.8d;
                    Cursor = Cursors.Wait;
                    // Mouse.OverrideCursor applies the wait cursor across the whole application,
                    // not only over this window.
                    Mouse.OverrideCursor = Cursor;

                    ForceUIRefresh();
                }
                else
                {
                    // reset
                    Opacity = 1d;
                    Cursor = null;
                    Mouse.OverrideCursor = null;
                }
            }
        }

        private void ForceUIRefresh()
        {
            if (Application.Current == null)
                return;

            // Invoking an empty delegate synchronously at Background priority lets the dispatcher
            // first finish pending higher-priority work such as rendering, so the dimmed look
            // appears before the caller's long work blocks the UI thread.
            Application.Current.Dispatcher.Invoke(DispatcherPriority.Background, new ThreadStart(delegate { }));
        }

        protected override void OnClosed(EventArgs eventArgs)
        {
            // Set before the base call, so handlers of the Closed event already see IsClosed as
            // true.
            IsClosed = true;
            base.OnClosed(eventArgs);
        }
    }
}
