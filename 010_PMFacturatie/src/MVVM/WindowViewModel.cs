/*
 * Base class for full-window screens that WindowService navigates between. Activate wires the
 * shared toolbar commands (save, save and close, undo, cancel, validation errors, home, back,
 * close, help, refresh) to the HasChanges, IsValid, SaveModel and ReloadModel members. TryClose is
 * what WindowService calls before leaving a screen: it runs the OnClosing hook and then asks the
 * user whether to save, discard or stay when there are unsaved changes.
 */
using PM_Facturatie.ViewModels;
using System.Text;
using System.Globalization;
using System;
using System.Windows;
using System.Windows.Input;
using BRANODEX;

namespace PM_Facturatie.MVVM
{
    public abstract class WindowViewModel : ViewModel
    {
        private CultureInfo _currentCulture;
        public CultureInfo CurrentCulture
        {
            get => _currentCulture;
            set => SetProperty(ref _currentCulture, value);
        }

        /// <summary>
        /// Defaults to an image resource in a referenced assembly, and a screen can replace it.
        /// </summary>
        private string _moduleLogo = "pack://application:,,,/BRANODEX.Images;component/Module/PmFacturering48.png";
        public string ModuleLogo
        {
            get => _moduleLogo;
            set => SetProperty(ref _moduleLogo, value);
        }

        private bool _isSinglePage;
        public bool IsSinglePage
        {
            get => _isSinglePage;
            set => SetProperty(ref _isSinglePage, value);
        }

        private bool _showButtons = true;
        public bool ShowButtons
        {
            get => _showButtons;
            set => SetProperty(ref _showButtons, value);
        }

        private bool _isRelatieSpecifiek = true;
        public bool IsRelatieSpecifiek
        {
            get => _isRelatieSpecifiek;
            set => SetProperty(ref _isRelatieSpecifiek, value);
        }

        #region Validation errors
        private bool _showValidationErrors;
        public bool ShowValidationErrors
        {
            get => _showValidationErrors;
            set => SetProperty(ref _showValidationErrors, value);
        }
        #endregion

        /// <summary>
        /// TryClose shows this prompt when there are changes: Yes saves, No discards and Cancel
        /// stays on the screen.
        /// </summary>
        public const string SaveMessage = @"
U staat op het punt het scherm te verlaten. 
Wilt u de huidige wijzigingen opslaan? 

Kies Ja als u de wijzigingen wilt bewaren.
Kies Nee als u de wijzigingen niet wilt bewaren.
Kies Annuleren als u op het huidige scherm wilt blijven.";
        /// <summary>
        /// TryClose shows this first when the changes fail validation; Yes leaves the screen and
        /// discards them.
        /// </summary>
        const string CancelMessage = @"
U staat op het punt het scherm te verlaten. Uw wijzigingen zullen dan verloren gaan.
Weet u zeker dat u het huidige scherm wilt verlaten? 

Kies Ja als u het scherm wilt verlaten en uw wijzigingen verloren zullen gaan.
Kies Nee of Annuleren als u op het huidige scherm wilt blijven.";

        /// <summary>
        /// TryClose runs this hook first; returning false keeps the screen open without any prompt.
        /// </summary>
        protected virtual bool OnClosing() => true;

        /// <summary>
        /// Commands are recreated on every activation, including when GoToHome reactivates a home
        /// screen from history. GoBack does not call this method, so a screen returned to keeps its
        /// existing commands. Refresh stays unavailable until base activation has finished.
        /// </summary>
        public override void Activate()
        {
            OkCommand = new RelayCommand(execute => ApplyAndClose(), canExecute => CanApplyAndClose());
            ApplyCommand = new RelayCommand(execute => Apply(), canExecute => CanApply());
            UndoCommand = new RelayCommand(execute => Undo(), canExecute => CanUndo());
            CancelCommand = new RelayCommand(execute => Cancel(), canExecute => CanCancel());
            ValidationErrorsCommand = new RelayCommand(execute => DisplayValidationErrors(), canExecute => CanDisplayValidationErrors());
            NavigateHomeCommand = new RelayCommand(execute => NavigateHome(), canExecute => CanNavigateHome());
            GoBackCommand = new RelayCommand(execute => GoBack(), canExecute => CanGoBack());
            CloseApplicationCommand = new RelayCommand(execute => CloseApplication(), canExecute => CanCloseApplication());
            HelpCommand = new RelayCommand(execute => DisplayHelp(), canExecute => CanDisplayHelp());
            FactuurbrowserCommand = new RelayCommand(execute => StartFactuurbrowser());
            RefreshCommand = new RelayCommand(execute => Refresh(), canExecute => CanRefresh());          
            base.Activate();
            _canRefresh = true;
        }

        #region Commands
        public ICommand OkCommand { get; private set; }
        private void ApplyAndClose()
        {
            // The screen is left only when SaveModel reports success. GoBack(false) skips
            // TryClose, so no save prompt follows.
            if (!SaveModel())
                return;
            WindowService.Current.GoBack(false);
        }
        private bool CanApplyAndClose()
        {
            return HasChanges() && IsValid;
        }

        public ICommand ApplyCommand { get; private set; }
        private void Apply()
        {
            SaveModel();
        }
        private bool CanApply()
        {
            return HasChanges() && IsValid;
        }

        public ICommand UndoCommand { get; private set; }
        private void Undo()
        {
            ReloadModel();
        }
        private bool CanUndo()
        {
            return HasChanges();
        }

        public ICommand CancelCommand { get; private set; }
        private void Cancel()
        {
            // Goes back without TryClose, so unsaved changes stay unsaved and no prompt appears.
            WindowService.Current.GoBack(false);
        }
        private bool CanCancel()
        {
            return HasChanges();
        }

        public ICommand ValidationErrorsCommand { get; private set; }
        private void DisplayValidationErrors()
        {
            // Only sets a flag that the view can use to show the errors.
            ShowValidationErrors = true;
        }
        private bool CanDisplayValidationErrors()
        {
            return !IsValid;
        }

        public ICommand NavigateHomeCommand { get; private set; }
        private void NavigateHome()
        {
            WindowService.Current.GoToHome();
        }
        private bool CanNavigateHome()
        {
            // Disabled while the home screen is shown.
            return !WindowService.Current.IsHomeCurrentViewModel;
        }

        public RelayCommand GoBackCommand { get; private set; }
        protected void GoBack()
        {
            // Unlike Cancel, this path runs TryClose and Cleanup on the current screen.
            WindowService.Current.GoBack(true);
        }
        protected bool CanGoBack()
        {
            // Besides answering CanExecute, this builds the button's information text from the
            // previous screen's title and subtitle, so the text is rebuilt each time CanExecute is
            // evaluated.
            var sb = new StringBuilder("Terug naar vorig scherm");
            var viewModel = WindowService.Current.GetPreviousViewModel();
            if (viewModel != null)
            {
                sb.Append(Environment.NewLine + viewModel.WindowTitle);
                sb.Append(Environment.NewLine + viewModel.WindowSubTitle);
            }
            GoBackCommand.Information = sb.ToString();
            return WindowService.Current.CanGoBack();
        }
        public ICommand CloseApplicationCommand { get; private set; }
        private void CloseApplication()
        {
            WindowService.Current.CloseApplication();
        }
        private bool CanCloseApplication()
        {
            return true;
        }
        public ICommand HelpCommand { get; private set; }
        protected string HelpFile = "pm-record/home.html";
        private void DisplayHelp()
        {        
            // Opens a fixed help address.
            new Miscelaneous().PM_ShowHelp(
                "https://help.invoicing-vendor.example/pm-record/invoice/handleiding-invoice/handleiding-invoice");
        }
        private bool CanDisplayHelp()
        {
            return true;
        }

        public ICommand FactuurbrowserCommand { get; private set; }
        public ICommand RefreshCommand { get; private set; }

        public void Refresh()
        {
            // Changes are discarded only after an explicit Yes. No, Cancel or closing the box
            // keeps them.
            if (HasChanges())
            {
                var result = WindowService.Current.ShowConfirmationDialog(@"
U staat op het punt het scherm te verversen. Uw wijzigingen zullen dan verloren gaan.
Weet u zeker dat u het huidige scherm wilt verversen? 

Kies Ja als u het scherm wilt verversen en uw wijzigingen verloren zullen gaan.
Kies Nee of Annuleren als u deze actie wilt annuleren.");
                if (result != true)
                    return;
            }
            // The flag is cleared during the reload so the command reports itself unavailable, and
            // input is blocked through the main window's busy flag.
            _canRefresh = false;
            WindowService.Current.DisableUserInput();
            ReloadModel();
            WindowService.Current.EnableUserInput();
            _canRefresh = true;
        }

        /// <summary>
        /// False until Activate completes, and false again during a reload.
        /// </summary>
        private bool _canRefresh;

        private bool CanRefresh()
        {
            return _canRefresh;
        }

        #endregion

        /// <summary>
        /// Example with changes that fail validation: Yes on the discard prompt returns true, and
        /// any other answer falls through to the save prompt. There, Cancel returns false, Yes
        /// returns the SaveModel result and No returns true. With valid changes only the save
        /// prompt appears, and with no changes the result is true at once.
        /// </summary>
        public bool TryClose()
        {
            if (!OnClosing())
                return false;

            var hasChanges = HasChanges();
            if (!hasChanges)
            {
                return true;
            }
            else
            {
                if (!IsValid)
                {
                    var result = WindowService.Current.ShowConfirmationDialog(CancelMessage);
                    if (result == true)
                        return true;
                }
                var answer = WindowService.Current.ShowConfirmationDialog(SaveMessage);
                if (answer == null)
                    return false;
                if (answer == true)
                    return SaveModel();
                return true;
            }
        }
    }
}
