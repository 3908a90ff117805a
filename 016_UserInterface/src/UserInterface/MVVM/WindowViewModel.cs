using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using BRANODEX.CompositeControls;
using UserInterface.ViewModels;

namespace UserInterface.MVVM
{
    /// <summary>
    /// Base class for the screens of the main window. It provides the standard command set and the
    /// save, discard or stay prompt used when the screen is left.
    /// </summary>
    public abstract class WindowViewModel : ViewModel
    {
        private CultureInfo _currentCulture;
        private string _windowSubSubTitle = string.Empty;
        private bool _isRelatieSpecifiek = true;
        private bool _showValidationErrors;
        private bool _canRefresh;

        /// <summary>
        /// Set by the portal only.
        /// </summary>
        protected bool isPortaal;

        /// <summary>
        /// The page of the manual for this screen, relative to the help site.
        /// </summary>
        protected string helpFile = "pm-record/home.html";

        protected string moduleLogo = "pack://application:,,,/BRANODEX.Images;component/Module/PmRecord48.png";

        /// <summary>
        /// Today's messages of the signed-in user; one for all screens, made by the portal at
        /// start-up.
        /// </summary>
        private static BerichtenVandaagViewModel berichtenVandaag;

        public string ModuleLogo
        {
            get { return moduleLogo; }
        }

        public BerichtenVandaagViewModel BerichtenVandaag
        {
            get { return berichtenVandaag; }
        }

        protected App Application
        {
            get { return (App)System.Windows.Application.Current; }
        }

        public CultureInfo CurrentCulture
        {
            get { return _currentCulture; }
            set { SetProperty(ref _currentCulture, value); }
        }

        public string WindowSubSubTitle
        {
            get { return _windowSubSubTitle; }
            set { SetProperty(ref _windowSubSubTitle, value); }
        }

        public bool IsRelatieSpecifiek
        {
            get { return _isRelatieSpecifiek; }
            set { SetProperty(ref _isRelatieSpecifiek, value); }
        }

        public bool ShowValidationErrors
        {
            get { return _showValidationErrors; }
            set { SetProperty(ref _showValidationErrors, value); }
        }

        /// <summary>
        /// Used with Yes, No and Cancel: Yes saves, No discards, and Cancel or closing keeps the
        /// screen.
        /// </summary>
        public const string SaveMessage = @"
U staat op het punt het scherm te verlaten. 
Wilt u de huidige wijzigingen opslaan? 

Kies Ja als u de wijzigingen wilt bewaren.
Kies Nee als u de wijzigingen niet wilt bewaren.
Kies Annuleren als u op het huidige scherm wilt blijven.";
        const string CancelMessage = @"
U staat op het punt het scherm te verlaten. Uw wijzigingen zullen dan verloren gaan.
Weet u zeker dat u het huidige scherm wilt verlaten? 

Kies Ja als u het scherm wilt verlaten en uw wijzigingen verloren zullen gaan.
Kies Nee of Annuleren als u op het huidige scherm wilt blijven.";

        /// <summary>
        /// Hook for derived screens to block closing before any change checks or prompts.
        /// </summary>
        protected virtual bool OnClosing() => true;

        public override void Activate()
        {
            // The commands are rebuilt on every activation, so bindings must read them after
            // Activate. GoBack reloads a screen and does not call this.
            OkCommand = new RelayCommand(execute => ApplyAndClose(), canExecute => CanApplyAndClose());
            ApplyCommand = new RelayCommand(execute => Apply(), canExecute => CanApply());
            UndoCommand = new RelayCommand(execute => Undo(), canExecute => CanUndo());
            CancelCommand = new RelayCommand(execute => Cancel(), canExecute => CanCancel());
            ValidationErrorsCommand = new RelayCommand(execute => ShowValidationErrors = true, canExecute => !IsValid);
            NavigatePortaalCommand = new RelayCommand(execute => WindowService.Current.GoToPortaal(), canExecute => !WindowService.Current.IsPortaalCurrentViewModel);
            GoBackCommand = new RelayCommand(execute => WindowService.Current.GoBack(true), canExecute => WindowService.Current.CanGoBack());
            RefreshCommand = new RelayCommand(execute => Refresh(), canExecute => _canRefresh);
            HelpCommand = new RelayCommand(execute => new Miscelaneous().PM_ShowHelp(helpFile));
            ToggleMessageCenterCommand = new RelayCommand(execute => ToggleMessageCenter(false), canExecute => berichtenVandaag != null);
            SelectRelatiekaartRelatieCommand = new RelayCommand(execute => SelectRelatiekaartRelatie());
            RelatieHistorieCommand = new RelayCommand(execute => SelectRelatieHistorie(), canExecute => ApplicationState.Current.RelatiesHistorie.Count > 0);
            EditWachtwoordCommand = new RelayCommand(execute => WindowService.Current.ShowDialog(new WachtwoordEditViewModel(ApplicationState.Current.Gebruiker.ID)));
            ActieveGebruikersCommand = new RelayCommand(execute => WindowService.Current.ShowDialog(new ActieveGebruikersViewModel(ApplicationState.Current.Gebruiker.ID)));
            LogoutPmOnlineCommand = new RelayCommand(execute => BRANODEX.Online.ApiAccess.Logout());
            NavigateKlantenBeheerCommand = new RelayCommand(execute => Navigate(typeof(KlantenBeheerViewModel)), canExecute => AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantenBeheer));
            NavigateRollenBeheerCommand = new RelayCommand(execute => Navigate(typeof(RollenBeheerViewModel)), canExecute => AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Systeembeheer));
            // The parameter is the relation or person selected in a list of the screen.
            NavigateRelatieCommand = new RelayCommand(param => NavigateRelatie(param as Relatie), param => param is Relatie);
            NavigateRelatiekaartCommand = new RelayCommand(param => NavigateRelatiekaart(param as Relatie), param => param is Relatie);
            NavigatePersoonCommand = new RelayCommand(param => NavigatePersoon(param as Persoon), param => param is Persoon);
            base.Activate();
            LoadToolBarMenuItems();
            _canRefresh = true;
        }

        public ICommand OkCommand { get; private set; }
        private void ApplyAndClose()
        {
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
        protected virtual void Cancel()
        {
            // Changes are discarded without asking, because GoBack(false) skips TryClose.
            WindowService.Current.GoBack(false);
        }
        protected virtual bool CanCancel()
        {
            return HasChanges();
        }

        public ICommand HelpCommand { get; private set; }
        public ICommand ToggleMessageCenterCommand { get; private set; }
        public ICommand SelectRelatiekaartRelatieCommand { get; private set; }
        public ICommand RelatieHistorieCommand { get; private set; }
        public ICommand EditWachtwoordCommand { get; private set; }
        public ICommand ActieveGebruikersCommand { get; protected set; }
        public ICommand LogoutPmOnlineCommand { get; private set; }
        public ICommand NavigateKlantenBeheerCommand { get; protected set; }
        public ICommand NavigateRollenBeheerCommand { get; protected set; }
        public ICommand NavigateRelatieCommand { get; private set; }
        public ICommand NavigateRelatiekaartCommand { get; private set; }
        public ICommand NavigatePersoonCommand { get; private set; }

        public ICommand ValidationErrorsCommand { get; private set; }
        public ICommand NavigatePortaalCommand { get; private set; }
        public ICommand GoBackCommand { get; private set; }
        public ICommand RefreshCommand { get; private set; }

        public void Refresh()
        {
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
            _canRefresh = false;
            WindowService.Current.DisableUserInput();
            ReloadModel();
            WindowService.Current.EnableUserInput();
            _canRefresh = true;
        }

        protected void Navigate(Type viewModelType)
        {
            WindowService.Current.GoTo(viewModelType);
        }

        protected void Navigate(Type viewModelType, bool saveInHistory)
        {
            WindowService.Current.GoTo(viewModelType, saveInHistory);
        }

        protected void Navigate(WindowViewModel viewModel)
        {
            WindowService.Current.GoTo(viewModel);
        }

        protected void Navigate(WindowViewModel viewModel, bool saveInHistory)
        {
            WindowService.Current.GoTo(viewModel, saveInHistory);
        }

        /// <summary>
        /// Opens the relation card at the given relation.
        /// </summary>
        protected void NavigateRelatiekaart(Relatie relatie)
        {
            if (relatie == null)
                return;

            ApplicationState.Current.Relatie = relatie;
            WindowService.Current.GoToRelatiekaart(null, null);
        }

        protected void NavigatePersoon(Persoon persoon)
        {
            if (persoon == null)
                return;

            Navigate(new PersoonBeheerViewModel(persoon.ID));
        }

        /// <summary>
        /// Loads today's messages once, for the message center of every screen.
        /// </summary>
        protected void InitializeUnreadMessages()
        {
            if (berichtenVandaag == null)
            {
                berichtenVandaag = new BerichtenVandaagViewModel();
            }
            RaisePropertyChanged(nameof(BerichtenVandaag));
        }

        /// <summary>
        /// Opens or closes the message center; at start-up it only opens when there are unread
        /// messages.
        /// </summary>
        protected void ToggleMessageCenter(bool calledFromStartUp)
        {
            if (berichtenVandaag == null)
                return;

            berichtenVandaag.IsOpen = calledFromStartUp ? berichtenVandaag.HeeftOngelezenBerichten : !berichtenVandaag.IsOpen;
        }

        private void SelectRelatieHistorie()
        {
            var dialogViewModel = new RelatieHistorieSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) => SelectHistorischeRelatie(((RelatieHistorieSelectViewModel)sender).CurrentRelatie);
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private List<ToolBarMenuItem> toolBarMenuItems;

        /// <summary>
        /// The buttons this screen adds to the toolbar of the main window.
        /// </summary>
        public List<ToolBarMenuItem> ToolBarMenuItems
        {
            get { return toolBarMenuItems; }
            protected set { SetProperty(ref toolBarMenuItems, value); }
        }

        protected virtual void LoadToolBarMenuItems()
        {
        }

        /// <summary>
        /// Opens a relation of a list on its own screen.
        /// </summary>
        protected virtual void NavigateRelatie(Relatie relatie)
        {
        }

        /// <summary>
        /// Looks a relation up and shows it on the relation card.
        /// </summary>
        protected virtual void SelectRelatiekaartRelatie()
        {
            var dialog = new ZoekRelatie();
            if (dialog.ShowDialog() == true)
            {
                NavigateRelatiekaart(dialog.CurrentRelatie);
            }
        }

        /// <summary>
        /// Shows a relation consulted earlier on the relation card.
        /// </summary>
        protected virtual void SelectHistorischeRelatie(Relatie relatie)
        {
            NavigateRelatiekaart(relatie);
        }

        public bool TryClose()
        {
            if (!OnClosing())
                return false;

            if (!HasChanges())
            {
                return true;
            }
            // With invalid data saving is not possible, so the user is first asked to discard.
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
