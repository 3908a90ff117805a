/*
 * A dialog that manages the one address attached to a person and lists which relations and other
 * persons share that address. All work runs against the parent window's database context, and this
 * dialog calls no save itself. Creating, selecting and deleting an address all go through
 * SetAdres. SetAdres removes the old address from the context when no one else uses it, then
 * reassigns it and reloads the owner lists. Editing in place first asks for confirmation when the
 * address is shared.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class PersoonAdresViewModel : DialogViewModel
    {
        private WindowViewModel parentViewModel;
        private Persoon persoon;
        private List<RelatieAdres> relatieAdressen;
        private List<Persoon> personen;

        public Persoon Persoon
        {
            get { return persoon; }
            set
            {
                persoon = value;
                RaisePropertyChanged(nameof(Persoon));
            }
        }

        public List<RelatieAdres> RelatieAdressen
        {
            get { return relatieAdressen; }
            set
            {
                relatieAdressen = value;
                RaisePropertyChanged(nameof(RelatieAdressen));
            }
        }

        public List<Persoon> Personen
        {
            get { return personen; }
            set
            {
                personen = value;
                RaisePropertyChanged(nameof(Personen));
            }
        }

        public IEnumerable<Land> Landen
        {
            get
            {
                // Reads only countries already in the context's local cache; no query is issued,
                // so the list is empty unless they were loaded beforehand.
                return parentViewModel.DbContext.Landen.Local.OrderBy(l => l.Naam);
            }
        }

        public ICommand CreateAdresCommand { get; private set; }
        public ICommand SelectAdresCommand { get; private set; }
        public ICommand EditAdresCommand { get; private set; }
        public ICommand DeleteAdresCommand { get; private set; }
        public ICommand StartPmCrmAccountCommand { get; private set; }

        public PersoonAdresViewModel(WindowViewModel parentViewModel, Persoon persoon)
        {
            this.parentViewModel = parentViewModel;
            this.Persoon = persoon;

            this.WindowTitle = string.Format("Adres - {0}", persoon);

            this.LoadAdresEigenaren();
        }

        protected override void CreateCommands()
        {
            // Creating is blocked while the person holds a newly added address; an existing
            // address may still be replaced by a new one.
            this.CreateAdresCommand = new RelayCommand(
                _ => this.CreateAdres(),
                _ => this.Persoon.Adres == null || !this.Persoon.Adres.IsAdded);
            this.SelectAdresCommand = new RelayCommand(_ => this.SelectAdres());
            this.EditAdresCommand = new RelayCommand(
                _ => this.EditAdres(),
                _ => this.Persoon.Adres != null);
            this.DeleteAdresCommand = new RelayCommand(
                _ => this.DeleteAdres(),
                _ => this.Persoon.Adres != null);
            this.StartPmCrmAccountCommand = new RelayCommand(param => this.StartPmCrm(param as Relatie));
        }

        /// <summary>
        /// Laadt de eigenaren die van het adres gebruik maken. Dit zijn zowel relaties als personen.
        /// </summary>
        private void LoadAdresEigenaren()
        {
            if (this.Persoon.Adres == null)
            {
                // Verwijder eerder ingeladen eigenaren
                this.Personen = null;
                this.RelatieAdressen = null;

                return;
            }

            if (!this.Persoon.Adres.IsAdded)
            {
                // Alleen ingeladen adressen kunnen ingelade functionele relaties hebben
                this.parentViewModel.DbContext
                    .Entry(this.Persoon.Adres)
                    .Collection(a => a.RelatieAdressen)
                    .Query()
                    .Include(ra => ra.Relatie)
                    .Load();
                this.parentViewModel.DbContext
                    .Entry(this.Persoon.Adres)
                    .Collection(a => a.Personen)
                    .Load();
            }

            // Sorting reads ra.Relatie.Naam, which is why the load above includes Relatie; links
            // with equal names are ordered by AdresID.
            this.RelatieAdressen = this.Persoon.Adres.RelatieAdressen
                .OrderBy(ra => ra.Relatie.Naam)
                .ThenBy(ra => ra.AdresID)
                .ToList();
            this.Personen = this.Persoon.Adres.Personen
                .OrderBy(p => p.VolledigeNaam)
                .ToList();
        }

        /// <summary>
        /// Maakt een nieuw adres aan
        /// </summary>
        private void CreateAdres()
        {
            // A new address starts with LandID 206 before the edit dialog opens.
            var newAdres = new Adres() { LandID = 206 };
            var dialogViewModel = new AdresEditViewModel(newAdres);
            // The address is only attached on confirmation; on cancel the new object is dropped
            // and the person keeps the old address.
            dialogViewModel.DialogConfirmed += (sender, e) => this.SetAdres(newAdres);
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Selecteren van een adres. Kan een bestaand adres zijn (van het werkveld)
        /// of met de dialoog voor het selecteren van een van de gebruikte adressen.
        /// </summary>
        private void SelectAdres()
        {
            var dialogViewModel = new PersoonAdresSelectViewModel(this.parentViewModel, this.Persoon);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // The sender is the confirmed dialog, so its CurrentAdres goes through SetAdres
                // just like a newly created address.
                dialogViewModel = sender as PersoonAdresSelectViewModel;
                this.SetAdres(dialogViewModel.CurrentAdres);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Wijzigen van het adres. Gevraagd eerst eerst of er iets gewijzigd mag worden
        /// als er meerdere snelkoppelingen naar dit adres wijzen.
        /// </summary>
        private void EditAdres()
        {
            // The address counts as shared when any relation links to it or when a person other
            // than this one uses it; this person is excluded by ID.
            if (this.Persoon.Adres.RelatieAdressen.Any()
                || this.Persoon.Adres.Personen.Any(p => p.ID != this.Persoon.ID)
            )
            {
                // GetValueOrDefault turns a dismissed dialog (null) into false, so closing it
                // cancels just like No.
                if (!WindowService.Current.ShowConfirmationDialog(@"
LET OP! Dit adres wordt op meerdere plaatsen gebruikt.

Wijzigingen aan dit adres gelden automatisch voor ALLE personen en relaties die aan dit adres gekoppeld zijn.

Weet u zeker dat u het adres wilt wijzigen? 

Kies Ja als u het adres wilt wijzigen.
Kies Nee of Annuleren als u deze actie wilt annuleren.").GetValueOrDefault())
                {
                    return;
                }
            }

            // The tracked address is edited directly, so every linked person and relation sees the
            // change.
            var dialogViewModel = new AdresEditViewModel(this.Persoon.Adres);
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Verwijderen van tijdelijk adres.
        /// </summary>
        private void DeleteAdres()
        {
            // Clearing goes through SetAdres, so an address nobody else uses is also removed from
            // the context.
            this.SetAdres(null);
        }

        /// <summary>
        /// Zet een nieuw adres bij de persoon.
        /// </summary>
        /// <param name="adres">null = verwijderen</param>
        private void SetAdres(Adres adres)
        {
            // Reassigning the same reference does nothing, which also keeps the current address
            // from being removed below.
            if (this.Persoon.Adres == adres)
            {
                // Het adres is niet gewijzigd, er kan dus niets veranderen
                return;
            }

            // Example: an address linked to no relation and only to this person is removed from
            // Adressen; if a second person uses it, it stays and only this person's link changes.
            if (this.Persoon.Adres != null
                && !this.Persoon.Adres.RelatieAdressen.Any()
                && !this.Persoon.Adres.Personen.Any(p => p.ID != this.Persoon.ID)
            )
            {
                // Er is geen andere eigenaar meer, dus kan het adres verwijderd worden
                this.parentViewModel
                    .DbContext
                    .Adressen
                    .Remove(this.Persoon.Adres);
            }

            this.Persoon.Adres = adres;
            // Reloads owners for the new address, or sets both lists to null when adres is null.
            this.LoadAdresEigenaren();
        }

        protected override bool CanConfirm()
        {
            return true;
        }
    }
}
