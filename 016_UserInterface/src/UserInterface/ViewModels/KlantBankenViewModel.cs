/*
 * Lets the user view, add and remove the banks linked to the relation held in
 * ApplicationState.Current. LoadData gets the currency descriptions through ValutaService. It then
 * loads that relation's KlantBank rows, with their Bank, into the view model's DbContext and binds
 * KlantBanken to the context's Local collection. CreateBank and DeleteBank only add to or remove
 * from that DbSet, and the bound list follows through Local without being rebuilt.
 */
using System.Data.Entity;
using System.Linq;
using BRANODEX.Domain;
using BRANODEX;
using BRANODEX.Services;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Windows.Input;
    using UserInterface.Resources;

    public class KlantBankenViewModel : WindowViewModel
    {
        #region Private fields

        private ObservableCollection<KlantBank> klantBanken;
        private KlantBank currentKlantBank;
        private List<ValutaOmschrijving> valutaOmschrijvingen;

        #endregion Private fields

        #region Public properties

        public ObservableCollection<KlantBank> KlantBanken
        {
            get { return this.klantBanken; }

            set { this.klantBanken = value; this.RaisePropertyChanged("KlantBanken"); }
        }

        public KlantBank CurrentKlantBank
        {
            get { return this.currentKlantBank; }

            set { this.currentKlantBank = value; this.RaisePropertyChanged("CurrentKlantBank"); }
        }

        public List<ValutaOmschrijving> ValutaOmschrijvingen
        {
            get { return this.valutaOmschrijvingen; }

            set { this.valutaOmschrijvingen = value; this.RaisePropertyChanged("ValutaOmschrijvingen"); }
        }

        #region Commands

        public ICommand CreateBankCommand { get; private set; }
        public ICommand DeleteBankCommand { get; private set; }

        #endregion Commands

        #endregion Public properties

        #region Constructor

        public KlantBankenViewModel()
        {
            this.WindowTitle = "Banken";
            this.WindowSubTitle = ApplicationState.Current.Relatie.ToString();
            this.WindowSubSubTitle = ApplicationState.Current.Relatie.RelatieTypeInformatie;
            // A user without mutation rights on BANKEN gets the window read-only.
            this.IsReadOnly = !AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.BANKEN);
        }

        #endregion Constructor

        #region Protected methods

        protected override void CreateCommands()
        {
            this.CreateBankCommand = new RelayCommand(
                delegate { this.CreateBank(); },
                delegate { return this.IsValid; });

            this.DeleteBankCommand = new RelayCommand(
                delegate(object param) { this.DeleteBank(param as KlantBank); });
        }

        protected override void LoadData()
        {
            var valutaService = new global::BusinessLogic.ValutaService(this.DbContext);
            this.ValutaOmschrijvingen = valutaService.GetValutaOmschrijvingen();

            // Load klantbanken
            this.DbContext.KlantBanken.Where(k => k.RelatieID == ApplicationState.Current.Relatie.ID)
                .Include(k => k.Bank)
                .OrderBy(k => k.Bank.Naam)
                .Load();

            // Local is an ObservableCollection of every KlantBank the context tracks, not only the
            // rows of the query above, and EF keeps it current on Add and Remove.
            this.KlantBanken = this.DbContext.KlantBanken.Local;

            base.LoadData();
        }

        #endregion Protected methods

        #region Private methods

        private void CreateBank()
        {
            var dialogViewModel = new BankSelectViewModel();
            // The new link is created only when the dialog is confirmed; cancelling the dialog
            // leaves the context unchanged.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as BankSelectViewModel;

                // Re-reads the chosen bank by ID in this view model's own context, so the new
                // KlantBank references an entity this context tracks; SingleOrDefault yields null
                // if no bank has that ID.
                var selectedBank = this.DbContext.Banken.Where(b => b.ID == dialogViewModel.CurrentBank.ID).SingleOrDefault();
                var newKlantBank = new KlantBank { RelatieID = ApplicationState.Current.Relatie.ID, Bank = selectedBank };

                // The flag is raised for this one Add only and lowered straight after it.
                this.SelectAddedEntitiesInList = true;
                this.DbContext.KlantBanken.Add(newKlantBank);
                this.SelectAddedEntitiesInList = false;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void DeleteBank(KlantBank klantBank)
        {
            // GetValueOrDefault treats a dialog closed without an answer (null) as no. The bank
            // itself is formatted into the confirmation text.
            if (!WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, klantBank.Bank)).GetValueOrDefault())
            {
                return;
            }

            this.DbContext.KlantBanken.Remove(klantBank);
        }

        #endregion Private methods
    }
}
