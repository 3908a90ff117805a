/*
 * Shows klanten as a filtered list narrowed by a chosen Relatie, a chosen Entiteit and a status.
 * LoadData loads all Klanten with their Relatie and Entiteit into the context. OnLoaded then wraps
 * the context's Local collection in a ListCollectionView whose filter reads those three
 * properties. Each property refreshes the view when set, so selecting or clearing a Relatie or
 * Entiteit, or changing the status, re-filters the list at once.
 */
using System.Windows.Data;
using System.Windows.Input;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Facturatie.Domain;
using BRANODEX.Services;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;

namespace PM_Facturatie.ViewModels
{
    public class LicentiesViewModel : WindowViewModel
    {

        #region Properties
        /// <summary>
        /// Created only in OnLoaded, after LoadData has filled the context. It stays null before
        /// that point.
        /// </summary>
        private ListCollectionView klanten;
        public ListCollectionView Klanten
        {
            get { return klanten; }
            set { klanten = value; RaisePropertyChanged("Klanten"); }
        }

        private Relatie relatie;
        public Relatie Relatie
        {
            get { return relatie; }
            // The null check lets this setter run before OnLoaded has built the view without
            // touching it.
            set { relatie = value; if (Klanten != null) Klanten.Refresh(); RaisePropertyChanged("Relatie"); }
        }

        private Entiteit entiteit;
        public Entiteit Entiteit
        {
            get { return entiteit; }
            set { entiteit = value; if (Klanten != null) Klanten.Refresh(); RaisePropertyChanged("Entiteit"); }
        }

        /// <summary>
        /// Starts at true, so the list opens showing only klanten whose IsVervallen is false. Null
        /// turns the status filter off.
        /// </summary>
        private bool? isActief = true;
        public bool? IsActief
        {
            get { return isActief; }
            set { isActief = value; if (Klanten != null) Klanten.Refresh(); RaisePropertyChanged("IsActief"); }
        }




        #endregion

        #region Commands
        public ICommand SelectRelatieCommand { get; private set; }
        public ICommand ClearRelatieCommand { get; private set; }

        public ICommand SelectEntiteitCommand { get; private set; }
        public ICommand ClearEntiteitCommand { get; private set; }
        #endregion

        #region Alleen-lezen properties

        public TextValuePair[] Statussen
        {
            get
            {
                return statussen;
            }
        }
        /// <summary>
        /// Each pair's value is a setting for IsActief: true for Actief, false for Vervallen and
        /// null for Alles, the last of which disables the status test.
        /// </summary>
        private TextValuePair[] statussen = new TextValuePair[]
                                                {
                                                    new TextValuePair("Actief", true),
                                                    new TextValuePair("Vervallen", false),
                                                    new TextValuePair("Alles", null)
                                                };

        #endregion

        #region ctor

        public LicentiesViewModel()
        {
            WindowTitle = "Licenties";
        }

        #endregion

        #region CreateCommands

        protected override void CreateCommands()
        {
            SelectRelatieCommand = new RelayCommand(param => SelectRelatie());
            // Clearing is enabled only while a Relatie is set. Assigning null refreshes the view
            // and drops that filter.
            ClearRelatieCommand = new RelayCommand(param => Relatie = null, param => Relatie != null);

            SelectEntiteitCommand = new RelayCommand(param => SelectEntiteit());
            ClearEntiteitCommand = new RelayCommand(param => Entiteit = null, param => Entiteit != null);
        }

        #endregion

        #region Load / Save / etc...

        protected override void LoadData()
        {
            // The Include loads each klant's Relatie, which the filter dereferences for its ID and
            // EntiteitID.
            DbContext.Klanten
                .Include(k => k.Relatie.Entiteit)
                .OrderBy(k => k.Relatie.Zoekcode).Load();
            base.LoadData();
        }

        protected override void OnLoaded()
        {
            this.Klanten = new ListCollectionView(DbContext.Klanten.Local)
            {
                Filter = k =>
                {
                    var klant = k as Klant;
                    // IDs are compared rather than references, because SelectRelatie obtains the
                    // Relatie through its own query.
                    if (this.Relatie != null && klant.Relatie.ID != this.Relatie.ID) return false;
                    if (this.Entiteit != null && klant.Relatie.EntiteitID != this.Entiteit.ID) return false;
                    if (IsActief != null)
                    {
                        // Example: with IsActief true, a klant with IsVervallen true matches it
                        // and is hidden, while one with false is shown. With IsActief false the
                        // reverse holds.
                        if (klant.IsVervallen == IsActief) return false;
                    }
                    return true;
                }
            };
        }

        #endregion

        #region private methods
        private void SelectRelatie()
        {
            ZoekRelatieFilter filter = new ZoekRelatieFilter
            {
                IsOrganisatieKlantOn = true,
                IsParticuliereKlantOn = true,
            };
            ZoekRelatie dialog = new ZoekRelatie(filter);
            if (dialog.ShowDialog() != true) return;

            // The chosen relatie is read again from this context together with its Klant. If no
            // row matches, SingleOrDefault gives null and the Relatie filter is cleared.
            Relatie = DbContext.Relaties.Include(r => r.Klant).SingleOrDefault(r => r.ID == dialog.CurrentRelatie.ID);
        }

        private void SelectEntiteit()
        {
            var dialogViewModel = new EntiteitSelectViewModel();
            // Entiteit is set only inside this handler, from CurrentEntiteit of the view model
            // that raised the event. Its setter then refreshes the list.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as EntiteitSelectViewModel;
                Entiteit = dialogViewModel.CurrentEntiteit;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }


        #endregion
    }




}
