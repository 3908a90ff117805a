using System;
using System.Windows;
using System.ComponentModel;
using System.Windows.Input;
using System.Windows.Threading;
using System.Diagnostics;
using System.Windows.Interop;
using BRANODEX;

namespace UserInterface.Windows
{
    /// <summary>
    /// Interaction logic for ProgressWindow.xaml
    /// </summary>
    public partial class ProgressWindow : Window, INotifyPropertyChanged
    {
        #region Evenementen

        /// <summary>
        /// Raised only after the window has closed, with a null sender, so handlers cannot identify
        /// the window through the sender.
        /// </summary>
        public event EventHandler Canceled;

        #endregion // Evenementen

        #region Methoden Windows API

        private const int GWL_STYLE = -16; //Index of the window style

        private const int WS_SYSMENU = 0x80000; //Style bit for the system menu

        [System.Runtime.InteropServices.DllImport("user32.dll", SetLastError = true)]

        private static extern int GetWindowLong(IntPtr hWnd, int nIndex);

        [System.Runtime.InteropServices.DllImport("user32.dll")]

        private static extern int SetWindowLong(IntPtr hWnd, int nIndex, int dwNewLong);

        #endregion // Methoden Windows API

        private DispatcherTimer timer;
        private Stopwatch stopwatch;

        #region Properties

        private string windowTitle;

        public string WindowTitle
        {
            get
            {
                return windowTitle;
            }
            set
            {
                windowTitle = value;
                RaisePropertyChanged("WindowTitle");
            }
        }

        private bool isIndeterminate = false;

        public bool IsIndeterminate
        {
            get
            {
                return isIndeterminate;
            }
            set
            {
                isIndeterminate = value;
                RaisePropertyChanged("IsIndeterminate");
            }
        }

        private string message;

        public string Message
        {
            get
            {
                return message;
            }
            set
            {
                message = value;
                RaisePropertyChanged("Message");
            }
        }

        private string nameEntity;

        /// <summary>
        /// What is counted, shown before the counter.
        /// </summary>
        public string NameEntity
        {
            get
            {
                return nameEntity;
            }
            set
            {
                nameEntity = value;
                RaisePropertyChanged("NameEntity");
            }
        }

        private int count = 0;

        public int Count
        {
            get
            {
                return count;
            }
            set
            {
                count = value;
                RaisePropertyChanged("Count");
            }
        }

        private int index = 0;

        public int Index
        {
            get
            {
                return index;
            }
            set
            {
                index = value;
                RaisePropertyChanged("Index");
            }
        }

        private string elapsedTime;
        /// <summary>
        /// Gets/sets the aantal getelpaste tijd in een mleesbaar formaat.
        /// </summary>
        public string ElapsedTime
        {
            get
            {
                return elapsedTime;
            }
            set
            {
                elapsedTime = value;
                RaisePropertyChanged("ElapsedTime");
            }
        }

        private bool isCancelEnabled = true;

        public bool IsCancelEnabled
        {
            get
            {
                return isCancelEnabled;
            }
            set
            {
                isCancelEnabled = value;
                RaisePropertyChanged("IsCancelEnabled");
            }
        }

        #endregion // Properties

        #region Commands

        public ICommand CancelCommand { get; private set; }

        #endregion // Commands

        #region Constructors

        /// <summary>
        /// The message is shown above the bar; the counter below it reads "nameEntity index van
        /// count". The elapsed-time clock starts here, at construction, not when the window is
        /// shown.
        /// </summary>
        public ProgressWindow(string message, int count, string nameEntity)
        {
            InitializeComponent();

            this.Loaded += OnLoaded;
            // Unloaded stops the timer; without it the Tick handler would keep updating a closed
            // window.
            this.Unloaded += OnUnloaded;

            // Bindings in the XAML resolve against this window's own properties.
            this.DataContext = this;

            this.WindowTitle = "BRANODEX-Record";
            this.Message = message;

            this.NameEntity = nameEntity;
            this.Count = count;
            // Without a total there is nothing to measure against.
            this.IsIndeterminate = count == 0;

            CreateCommands();

            StartTimer();
        }

        private void CreateCommands()
        {
            this.CancelCommand = new RelayCommand(param =>
            {
                this.Cancel();
            });
        }

        #endregion // Constructors

        #region Event handling

        /// <summary>
        /// The window handle exists only once the window is loaded, so the style cannot be changed
        /// in the constructor.
        /// </summary>
        private void OnLoaded(object sender, RoutedEventArgs e)
        {
            var hwnd = (new WindowInteropHelper(this)).Handle;

            // Clearing only the system-menu bit removes the system menu and title-bar close button
            // and leaves the other style bits unchanged.
            SetWindowLong(hwnd, GWL_STYLE, GetWindowLong(hwnd, GWL_STYLE) & ~WS_SYSMENU);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            // Alt+F4 arrives as Key.System with F4 in SystemKey; handling it stops the keyboard
            // from closing the window.
            if ((e.Key == Key.System) && (e.SystemKey == Key.F4))
            {
                e.Handled = true;
            }

            base.OnKeyDown(e);
        }

        #endregion // Event handling

        #region Methoden

        /// <summary>
        /// Index is not checked against Count.
        /// </summary>
        public void UpdateProgress(int index)
        {
            this.Index = index;
        }

        /// <summary>
        /// Closing first means Canceled handlers see a window that is already closed and whose
        /// timer has stopped.
        /// </summary>
        private void Cancel()
        {
            this.Close();

            this.RaiseCanceled();
        }

        private void OnUnloaded(object sender, RoutedEventArgs e)
        {
            this.StopTimer();
        }

        private void StartTimer()
        {
            this.timer = new DispatcherTimer()
            {
                Interval = TimeSpan.FromSeconds(1)
            };
            this.timer.Tick += OnTimerTick;

            this.stopwatch = new Stopwatch();
            stopwatch.Start();
            this.timer.Start();
        }

        /// <summary>
        /// The first tick comes after one second, so ElapsedTime is null until then. For example,
        /// 75 s gives "1 min, 15 sec" and 3725 s gives "1 uur, 02 min, 05 sec".
        /// </summary>
        private void OnTimerTick(object sender, EventArgs e)
        {
            if (this.stopwatch.Elapsed.TotalMinutes < 1)
            {
                this.ElapsedTime = string.Format("{0} sec", this.stopwatch.Elapsed.Seconds);
            }
            else if (this.stopwatch.Elapsed.TotalHours < 1)
            {
                this.ElapsedTime = string.Format("{0} min, {1:D2} sec", this.stopwatch.Elapsed.Minutes, this.stopwatch.Elapsed.Seconds);
            }
            else
            {
                // TotalHours is cast rather than using Hours, so times past 24 hours keep counting
                // hours instead of wrapping.
                this.ElapsedTime = string.Format("{0} uur, {1:D2} min, {2:D2} sec", (int) this.stopwatch.Elapsed.TotalHours, this.stopwatch.Elapsed.Minutes, this.stopwatch.Elapsed.Seconds);
            }
        }

        private void StopTimer()
        {
            this.stopwatch.Stop();
            this.timer.Stop();
            // Detaching the handler drops the timer's reference to this window.
            this.timer.Tick -= OnTimerTick;
        }


        #endregion // Methoden

        #region INotifyPropertyChanged

        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            if (this.PropertyChanged != null)
            {
                this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
        #endregion // INotifyPropertyChanged

        private void RaiseCanceled()
        {
            if (this.Canceled != null)
            {
                this.Canceled(null, EventArgs.Empty);
            }
        }
    }
}
