using System;
using System.Windows.Input;
using BRANODEX;

namespace UserInterface.MVVM
{
    /// <summary>
    /// Base for a modal dialog shown by WindowService.ShowDialog. Confirm raises DialogConfirmed and
    /// closes the dialog; a dialog that edits data saves in its own Confirm before calling base.
    /// </summary>
    public abstract class DialogViewModel : ViewModel
    {
        private double _initialWidth = 600;
        private double _initialHeight = 400;
        private string _image;
        private bool _isOkCancel = true;

        public event EventHandler DialogConfirmed;

        public double InitialWidth
        {
            get { return _initialWidth; }
            set { SetProperty(ref _initialWidth, value); }
        }

        public double InitialHeight
        {
            get { return _initialHeight; }
            set { SetProperty(ref _initialHeight, value); }
        }

        /// <summary>
        /// Pack URI of the icon in the dialog header.
        /// </summary>
        public string Image
        {
            get { return _image; }
            set { SetProperty(ref _image, value); }
        }

        /// <summary>
        /// True shows OK and Cancel; false shows a single close button.
        /// </summary>
        public bool IsOkCancel
        {
            get { return _isOkCancel; }
            set { SetProperty(ref _isOkCancel, value); }
        }

        public ICommand ConfirmCommand { get; private set; }
        public ICommand CancelCommand { get; private set; }

        public override void Activate()
        {
            ConfirmCommand = new RelayCommand(param => Confirm(), param => CanConfirm());
            CancelCommand = new RelayCommand(param => Cancel(), param => CanCancel());
            if (DefaultCommand == null)
                DefaultCommand = ConfirmCommand;
            base.Activate();
        }

        /// <summary>
        /// An editing dialog may confirm once it has valid changes; a read-only one always.
        /// </summary>
        protected virtual bool CanConfirm()
        {
            return IsReadOnly || (HasChanges() && IsValid);
        }

        protected virtual void Confirm()
        {
            DialogConfirmed?.Invoke(this, EventArgs.Empty);
            WindowService.Current.CloseDialog();
        }

        protected virtual bool CanCancel()
        {
            return true;
        }

        protected virtual void Cancel()
        {
            WindowService.Current.CloseDialog();
        }

        /// <summary>
        /// Called by DialogWindow after the window has closed, before Cleanup.
        /// </summary>
        public virtual void OnClosed()
        { }

        public void ClearEventHandler()
        {
            DialogConfirmed = null;
        }
    }
}
