/*
 * Manages the single address of one AdresType for a Relatie, working in the parent window's
 * DbContext. An address can be created, picked from existing ones, edited or removed. Creating,
 * picking and removing go through SetAdres, which links or unlinks the RelatieAdres, removes an
 * address left without owners, and refreshes the lists of other relations and persons sharing that
 * address. Because addresses can be shared, editing one that is used elsewhere first asks for
 * confirmation.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;
using UserInterface.Resources;
using UserInterface.Views;

namespace UserInterface.ViewModels
{
    public class RelatieAdresViewModel : MVVM.DialogViewModel
    {
        /// <summary>
        /// All queries and changes in this class go through this parent's DbContext.
        /// </summary>
        private WindowViewModel parentViewModel;
        private Relatie relatie;
        private AdresType adresType;

        private RelatieAdres relatieAdres;
        public RelatieAdres RelatieAdres{
            get
            {
                return this.relatieAdres;
            }
            set
            {
                this.relatieAdres = value;
                RaisePropertyChanged("RelatieAdres");
            }
        }

        private List<RelatieAdres> relatieAdressen;
        public List<RelatieAdres> RelatieAdressen
        {
            get
            {
                return this.relatieAdressen;
            }
            set
            {
                this.relatieAdressen = value;
                RaisePropertyChanged("RelatieAdressen");
            }
        }
        private List<Persoon> personen;
        public List<Persoon> Personen
        {
            get
            {
                return this.personen;
            }
            set
            {
                this.personen = value;
                RaisePropertyChanged("Personen");
            }
        }

        public IEnumerable<Land> Landen
        {
            // Reads Local, so only countries already loaded into the parent context are listed and
            // no query is sent.
            get { return parentViewModel.DbContext.Landen.Local.OrderBy(l => l.Naam); }            
        }

        public RelatieAdresViewModel(WindowViewModel parentViewModel, Relatie relatie, AdresType adresType)
		{
            this.parentViewModel = parentViewModel;
            this.relatie = relatie;
            this.adresType = adresType;
            // SingleOrDefault allows at most one address per type for the relation; more than one
            // throws.
            this.RelatieAdres = this.relatie.RelatieAdressen.Where(ra => ra.AdresType == adresType).SingleOrDefault();
            
            WindowTitle = string.Format("Adres - {0} - {1}", relatie.Naam, adresType);
            LoadAdresEigenaren();
		}

        #region Commands

        protected override void CreateCommands()
        {
            // Creating is disabled only while the current address is a new one that was added and
            // not yet stored.
            this.CreateAdresCommand = new RelayCommand(param => CreateAdres(), param => this.RelatieAdres == null || this.RelatieAdres.Adres == null || !RelatieAdres.Adres.IsAdded);
            this.SelectAdresCommand = new RelayCommand(param => SelectAdres());
            this.EditAdresCommand = new RelayCommand(param => EditAdres(), param => this.RelatieAdres != null && this.RelatieAdres.Adres != null);
            this.DeleteAdresCommand = new RelayCommand(param => DeleteAdres(), param => this.RelatieAdres != null && this.RelatieAdres.Adres != null);

            this.StartPmCrmAccountCommand = new RelayCommand(param => this.StartPmCrm(param as Relatie));
        }

        public ICommand CreateAdresCommand { get; private set; }
        public ICommand SelectAdresCommand { get; private set; }
        public ICommand EditAdresCommand { get; private set; }
        public ICommand DeleteAdresCommand { get; private set; }
        public ICommand StartPmCrmAccountCommand { get; private set; }

        #endregion

        private void LoadAdresEigenaren()
        {
            if (this.RelatieAdres == null || this.RelatieAdres.Adres == null)
            {
                this.Personen = null;
                this.RelatieAdressen = null;
                return;
            }

            if (!this.RelatieAdres.Adres.IsAdded)
            {
                // Only stored addresses are loaded from the database, since an added one has no
                // stored links yet. Including Relatie makes Relatie.Naam available for the sort
                // below.
                this.parentViewModel.DbContext.Entry(this.RelatieAdres.Adres).Collection(a => a.RelatieAdressen).Query().Include(ra => ra.Relatie).Load();
                this.parentViewModel.DbContext.Entry(this.RelatieAdres.Adres).Collection(a => a.Personen).Load();
            }

            this.RelatieAdressen = this.RelatieAdres.Adres.RelatieAdressen.OrderBy(ra => ra.Relatie.Naam).ThenBy(ra => ra.AdresID).ToList();
            this.Personen = this.RelatieAdres.Adres.Personen.OrderBy(p => p.VolledigeNaam).ToList();
        }

        private void CreateAdres()
        {
            var adres = new Adres { LandID = 206 };
            AdresEditViewModel dialogViewModel = new AdresEditViewModel(adres);
            // The new address is linked only when the edit dialog is confirmed; cancelling leaves
            // it unattached.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                this.SetAdres(adres);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void SelectAdres()
        {
            RelatieAdresSelectViewModel dialogViewModel = new RelatieAdresSelectViewModel(this.parentViewModel, this.relatie, this.adresType);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as RelatieAdresSelectViewModel;
                this.SetAdres(dialogViewModel.CurrentAdres);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void EditAdres()
        {
            // An address counts as shared when another RelatieAdres than this one, or any Persoon,
            // points to it; a change would then show everywhere.
            if (this.RelatieAdres.Adres.RelatieAdressen.Any(ra => ra.ID != this.RelatieAdres.ID) || this.RelatieAdres.Adres.Personen.Any())
            {
                var sbMessage = new System.Text.StringBuilder();
                sbMessage.AppendLine();
                sbMessage.AppendLine("LET OP! Dit adres wordt op meerdere plaatsen gebruikt.");
                sbMessage.AppendLine();
                sbMessage.AppendLine("Wijzigingen aan dit adres gelden automatisch voor ALLE relaties en personen die aan dit adres gekoppeld zijn.");
                sbMessage.AppendLine();
                sbMessage.AppendLine("Weet u zeker dat u het adres wilt wijzigen? ");
                sbMessage.AppendLine();
                sbMessage.AppendLine("Kies Ja als u het adres wilt wijzigen.");
                sbMessage.Append("Kies Nee of Annuleren als u deze actie wilt annuleren.");

                bool? editAdres = WindowService.Current.ShowConfirmationDialog(sbMessage.ToString());

                // Both No (false) and closing the dialog (null) cancel the edit.
                if (editAdres != true)
                {
                    // Gebruiker wil geen wijzigingen maken.
                    return; 
                }
            }
            
            AdresEditViewModel dialogViewModel = new AdresEditViewModel(this.RelatieAdres.Adres);
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void DeleteAdres()
        {
            this.SetAdres(null);            
        }

        private void SetAdres(Adres adres)
        {
            // Choosing the address that is already linked changes nothing.
            if (this.RelatieAdres != null && this.RelatieAdres.Adres != null && this.RelatieAdres.Adres == adres)
            {
                return;
            }

            // The old address is deleted only when this RelatieAdres is its sole owner. For
            // example, an address also used by a second relation stays and is merely unlinked.
            if (this.RelatieAdres != null && this.RelatieAdres.Adres != null && !this.RelatieAdres.Adres.RelatieAdressen.Any(ra => ra.ID != this.RelatieAdres.ID) && !this.RelatieAdres.Adres.Personen.Any())
            {
                // Adres is niet meer gekoppeld aan de RelatieAdres en heeft ook geen andere relaties of personen.
                this.parentViewModel.DbContext.Adressen.Remove(this.RelatieAdres.Adres);                
            }
            
            if (adres != null)
            {
                // Nieuw adres wordt opgeslagen in RelatieAdres.
                if (this.RelatieAdres == null)
                {
                    // This is the first address of this type for the relation, so a new
                    // RelatieAdres is created and added to the context.
                    this.RelatieAdres = new RelatieAdres { Relatie = relatie, AdresType = adresType };
                    this.parentViewModel.DbContext.RelatieAdressen.Add(relatieAdres);
                }

                this.RelatieAdres.Adres = adres;
            }
            else if (this.RelatieAdres != null)
            {
                // Removing deletes the link row itself; RelatieAdres becoming null re-enables
                // create and disables edit and delete.
                this.parentViewModel.DbContext.RelatieAdressen.Remove(relatieAdres);
                this.RelatieAdres = null;
            }

            // Refreshes the owner lists for the new address, or clears them when no address is
            // left.
            this.LoadAdresEigenaren();
        }

        protected override bool CanConfirm()
        {
            // Always confirmable, since every change is kept in the parent's context.
            return true;
        }
    }
}
