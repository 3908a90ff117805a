using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels {
    /// <summary>
    /// ViewModel voor de instellingen per klant
    /// </summary>
    public class KlantinstellingenViewModel : WindowViewModel {
        #region Declaraties
        List<Relatie> relaties;
        Relatie relatie;
        Entiteit entiteit;
        #endregion


        #region Properties

        #region Observable Properties

        /// <summary>
        /// Relaties volgens de ingestelde filters
        /// </summary>
        public List<Relatie> Relaties {
            get => relaties;
            set {
                relaties = value;
                RaisePropertyChanged(nameof(Relaties));
            }
        }

        /// <summary>
        /// Geselecteerde relatie (filter)
        /// </summary>
        public Relatie Relatie {
            get => relatie;
            set {
                // The field is set before LoadRelaties runs, because the query reads the new value
                // through the property. Every assignment, including null from the clear command,
                // reloads from the database.
                relatie = value;
                LoadRelaties();
                RaisePropertyChanged(nameof(Relatie));
            }
        }

        /// <summary>
        /// Geselecteerde entiteit (filter)
        /// </summary>
        public Entiteit Entiteit {
            get => entiteit;
            set {
                entiteit = value;
                LoadRelaties();
                RaisePropertyChanged(nameof(Entiteit));
            }
        }
        #endregion

        #region Commands

        /// <summary>
        /// Zoek relatie via ZoekRelatie dialoog
        /// </summary>
        public ICommand SelectRelatieCommand { get; private set; }

        /// <summary>
        /// Verwijder geselecteerde Relatie als filter
        /// </summary>
        public ICommand ClearRelatieCommand { get; private set; }

        /// <summary>
        /// Zoek entiteit via EntiteitSelectViewModel
        /// </summary>
        public ICommand SelectEntiteitCommand { get; private set; }

        /// <summary>
        /// Verwijder geselecteerde Entiteit als filter
        /// </summary>
        public ICommand ClearEntiteitCommand { get; private set; }

        #endregion

        #endregion


        #region Constructors
        /// <summary>
        /// Constructor
        /// </summary>
        public KlantinstellingenViewModel() {

            WindowTitle = "Instellingen per klant";
            // The window opens read-only.
            IsReadOnly = true;
        }
        #endregion


        #region Methods
        /// <summary>
        /// Maak commands aan
        /// </summary>
        protected override void CreateCommands() {
            SelectRelatieCommand = new RelayCommand(param => SelectRelatie());

            // The clear command is enabled only while a customer filter is set.
            ClearRelatieCommand = new RelayCommand(
                param => Relatie = null,
                param => Relatie != null);

            SelectEntiteitCommand = new RelayCommand(param => SelectEntiteit());

            ClearEntiteitCommand = new RelayCommand(
                param => Entiteit = null,
                param => Entiteit != null);
        }


        /// <summary>
        /// Laad entiteiten, btw typen, banken en de relatie-lijst
        /// </summary>
        protected override void LoadData() {
            // Entities, VAT types and banks are loaded into the context once, before the customer
            // list, so later lookups and bindings can use the local cache.
            DbContext.Entiteiten.Load();

            DbContext.BtwTypen.Load();

            DbContext.Banken.Load();

            LoadRelaties();

            base.LoadData();
        }


        /// <summary>
        /// Laad lijst met relaties met filters
        /// </summary>
        private void LoadRelaties() {
            //bepaal filter waarden
            var relatieID = Relatie?.ID ?? 0;
            // An ID of 0 means no filter, so the matching Where clause below lets every row
            // through. Relatie and Entiteit filters combine; both set can yield an empty list.
            var entiteitID = Entiteit?.ID ?? 0;

            // Customers marked as lapsed are always excluded. The Include loads each invoice-to
            // customer with its own Klant up front, and sorting by Zoekcode keeps the list order
            // stable.
            Relaties = DbContext.Relaties
                .Where(r => !r.Klant.IsVervallen)
                .Where(r => relatieID == 0 || r.ID == relatieID)
                .Where(r => entiteitID == 0 || r.EntiteitID == entiteitID)
                .Include(r => r.Klant.FactuurNaarRelatie.Klant)
                .OrderBy(r => r.Zoekcode).ToList();

        }


        /// <summary>
        /// Open zoek relatie window en selecteer relatie
        /// </summary>
        private void SelectRelatie() {
            var filter = new ZoekRelatieFilter {
                IsOrganisatieKlantOn = true,
                IsParticuliereKlantOn = true,
            };
            var dialog = new ZoekRelatie(filter);
            if (!dialog.ShowDialog().GetValueOrDefault()) {
                return; //cancel geselecteerd
            }
            //pak de (niet vervallen) relatie die overeenkomt met de selectie in de dialog, ook als die niet in de lijst staat
            var geselecteerdID = dialog.CurrentRelatie.ID;
            Relatie = DbContext.Relaties
                .Where(r => !r.Klant.IsVervallen)
                .SingleOrDefault(r => r.ID == geselecteerdID);
            return;
        }


        /// <summary>
        /// Selecteer entiteit en stel in als filter
        /// </summary>
        void SelectEntiteit() {
            //creeer de windows dialoog
            var dialogViewModel = new EntiteitSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, ev) => {
                dialogViewModel = sender as EntiteitSelectViewModel;
                //selecteer entiteit
                Entiteit = DbContext.Entiteiten.Local.SingleOrDefault(e => e.ID == dialogViewModel.CurrentEntiteit.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }
        #endregion
    }
}
